' Shared helpers for the desktop UI. The module holds Boolean flags grouped by screen area, a
' database name, and Win32 declarations for registry reads and for starting and waiting on a
' process. It also has lookup functions that run single queries in the database's SQL dialect
' (backtick-quoted names, LIMIT). Each lookup builds its SQL text and makes its own
' entidadeAtualizaBancoDados and repositorioAtualizaBancoDados pair. It puts the text in
' QUERY_NAME, gets a DataTable from Consultar and turns one column of the returned row into the
' result. If Consultar or the conversion throws, the Catch is empty, so the function returns its
' type's default value (0 for Double, Nothing for String).
Imports PdfSharp
Imports MailKit
Imports MimeKit
Imports MailKit.Security
Imports MailKit.Net.Smtp
Imports Microsoft.Win32
Imports System.Net.Mail
Imports dalmera.UI.Desktop.moduleGlobal
Imports Microsoft.VisualBasic
Imports dalmera.DNA.Suite
Imports dalmera.UI.Desktop.Enums
Imports System.Linq
Imports System.Data.OleDb
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine


Partial Module ModuloGlobal

#Region "CAMPOS USUARIO AVULSA"
    'Faturas
    Public gblnUsuario_Faturas_aberto_cortado As Boolean
    ''' <summary>
    ''' Each flag is a public module-level Boolean, so it starts as False until some caller sets it,
    ''' and any form can read or change it.
    ''' </summary>
    Public gblnUsuario_Faturas_todos_aberto As Boolean
    Public gblnUsuario_Faturas_pagas As Boolean
    Public gblnUsuario_Faturas_reserva_judice As Boolean
    Public gblnUsuario_Faturas_ultimos_consumos As Boolean
    Public gblnUsuario_Faturas_demonstrativo As Boolean
    Public gblnUsuario_Faturas_segunda_via As Boolean
    Public gblnUsuario_Faturas_pedido_prazo As Boolean

    'Atendimento Comercial
    Public gblnUsuario_Atendimento_comercial_salvar As Boolean

    'Serviços
    Public gblnUsuario_Servicos_ordem_servico As Boolean
    Public gblnUsuario_Servicos_nis As Boolean
    Public gblnUsuario_Servicos_reclamacao As Boolean
    Public gblnUsuario_Servicos_convenios As Boolean
    Public gblnUsuario_Servicos_extrato As Boolean
    Public gblnUsuario_Servicos_historico As Boolean
#End Region

    Public gintUsuario_NivelCaixa As Integer
    ''' <summary>
    ''' Copied from vMySqlDataBase once, when the module's fields are first initialized; later
    ''' changes to the source value do not reach this field.
    ''' </summary>
    Public gstrDataBase As String = vMySqlDataBase
#Region "APIS"

    ''' <summary>
    ''' The registry handles are declared as 32-bit Integer, and the A aliases pass ANSI strings; a
    ''' key opened with RegOpenKeyEx is meant to be released with RegCloseKey.
    ''' </summary>
    Public Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hKey As Integer) As Integer
    Public Declare Function RegOpenKeyEx Lib "advapi32.dll"  Alias "RegOpenKeyExA" (  _
                        ByVal hKey As Integer,  _
                        ByVal lpSubKey As String,  _
                        ByVal ulOptions As Integer,  _
                        ByVal samDesired As Integer,  _
                        ByRef phkResult As Integer) As Integer

    ''' <summary>
    ''' Both this and the next two declarations bind the same RegQueryValueExA entry point, each
    ''' typing lpData a different way; this one takes a string buffer that must already be lpcbData
    ''' bytes long.
    ''' </summary>
    Public Declare Function RegQueryValueExString Lib "advapi32.dll"  Alias "RegQueryValueExA" (  _
                        ByVal hKey As Integer,  _
                        ByVal lpValueName As String,  _
                        ByVal lpReserved As Integer,  _
                        ByRef lpType As Integer,  _
                        ByVal lpData As String,  _
                        ByRef lpcbData As Integer) As Integer

    ''' <summary>
    ''' Reads a DWORD value straight into an Integer passed by reference, with lpcbData normally set
    ''' to 4.
    ''' </summary>
    Public Declare Function RegQueryValueExLong Lib "advapi32.dll"  Alias "RegQueryValueExA" (  _
                        ByVal hKey As Integer,  _
                        ByVal lpValueName As String,  _
                        ByVal lpReserved As Integer,  _
                        ByRef lpType As Integer,  _
                        ByRef lpData As Integer,  _
                        ByRef lpcbData As Integer) As Integer

    ''' <summary>
    ''' Passing 0 by value here gives the API a null data pointer, so the call only fills lpType and
    ''' the required size in lpcbData.
    ''' </summary>
    Public Declare Function RegQueryValueExNULL Lib "advapi32.dll"  Alias "RegQueryValueExA" (  _
                        ByVal hKey As Integer,  _
                        ByVal lpValueName As String,  _
                        ByVal lpReserved As Integer,  _
                        ByRef lpType As Integer,  _
                        ByVal lpData As Integer,  _
                        ByRef lpcbData As Integer) As Integer

    ''' <summary>
    ''' Together these support starting a command line with CreateProcessA, waiting on the returned
    ''' process handle with WaitForSingleObject, and then closing the process and thread handles
    ''' with CloseHandle.
    ''' </summary>
    Public Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Public Declare Function CreateProcessA Lib "kernel32" (ByVal lpApplicationName As Integer, ByVal lpCommandLine As String, ByVal lpProcessAttributes As Integer, ByVal lpThreadAttributes As Integer, ByVal bInheritHandles As Integer, ByVal dwCreationFlags As Integer, ByVal lpEnvironment As Integer, ByVal lpCurrentDirectory As Integer, ByRef lpStartupInfo As moduleGlobal.STARTUPINFO, ByRef lpProcessInformation As PROCESS_INFORMATION) As Integer
    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

#End Region
    ''' <summary>
    ''' Pads or truncates Campo to exactly comp characters. Type 0 removes commas and dots and
    ''' left-pads with the first character of Caracter, so ("12.50", 0, 6, "0") gives "001250". Type
    ''' 1 right-pads instead, so ("AB", 1, 4, " ") gives "AB  ". Over-long input keeps its leftmost
    ''' comp characters in both types, and any other type returns Nothing.
    ''' </summary>
    Function PreparaCampo_(ByVal Campo As String, ByVal tipo_campo As Integer, ByVal comp As Integer, ByVal Caracter As String) As String
        PreparaCampo_ = Nothing
        Try
            Campo = Trim(Campo)
            'tipo 0=numérico (ZERO)
            'tipo 1=texto (BRANCOS)
            If tipo_campo = 0 Then

                ' Removing both separators makes decimals implied by position, so the field width
                ' must include the decimal digits.
                Campo = Replace(Campo, ",", "")
                Campo = Replace(Campo, ".", "")

                If Len(Campo) > comp Then
                    PreparaCampo_ = Left(Campo, comp)
                Else
                    PreparaCampo_ = New String(CChar(Caracter), comp - Len(Campo)) & Campo
                End If
            End If

            If tipo_campo = 1 Then

                If Len(Campo) > comp Then
                    PreparaCampo_ = Left(Campo, comp)
                Else
                    PreparaCampo_ = Campo & New String(CChar(Caracter), comp - Len(Campo))
                End If
            End If
        Catch ex As Exception

        End Try
    End Function
    Public Function Aliquota_PIS(ByVal adteBase As Date) As Double
        ' The $ and # type characters declare lStr as String and lDbl as Double.
        Dim lStr$, lDbl#
        Dim entidadeAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dtAliquota As DataTable
        Dim rowAliquota As DataRow
        Dim lStrSql As String

        ' Starting at 0 means that when no row matches, the result is 0.
        lDbl = 0
        lStrSql = ""
        lStrSql = lStrSql & "  SELECT * "
        lStrSql = lStrSql & "    FROM `codigos` "
        ' The ISO yyyy-MM-dd text lets the date column be compared to the base date, so only rates
        ' already in effect on that date qualify.
        lStrSql = lStrSql & "   WHERE `datanova` <= '" & Format(adteBase, "yyyy-MM-dd") & "' "
        lStrSql = lStrSql & "     AND `num` = '40PIS00001' "
        ' Newest datanova first together with LIMIT 0, 1 returns only the latest rate in effect,
        ' so the loop below runs at most once.
        lStrSql = lStrSql & "ORDER BY `datanova` DESC, `num` ASC "
        lStrSql = lStrSql & "LIMIT 0, 1 "
        Try
            entidadeAtualizaBancoDados.QUERY_NAME = lStrSql
            dtAliquota = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)
            If dtAliquota.Rows.Count > 0 Then
                For Each rowAliquota In dtAliquota.Rows
                    ' A NULL valor becomes "0.00" and non-numeric text becomes 0. A comma is
                    ' turned into a dot because Val only reads a dot as the decimal separator, so
                    ' a stored 1,65 becomes 1.65.
                    lStr = Trim(IIf(IsDBNull(rowAliquota.Item("valor")) = True, "0.00", rowAliquota.Item("valor")))
                    lStr = IIf(IsNumeric(lStr) = True, lStr, 0)
                    lStr = Replace(lStr, ",", ".")
                    lDbl = Val(lStr)
                Next
            End If

            Aliquota_PIS = lDbl
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Reads valor from the tarifa row whose num equals lStrCodigo, with the reading dates deciding
    ''' which referencia is taken. When no row matches, lDbl keeps its default 0.
    ''' </summary>
    Public Function TarifaIluminacaoPublica(ByVal ldblConsumoFaturado As Double, _
                                            ByVal ldtDataLeituraAtual As Date, _
                                            ByVal ldtDataLeituraAnter As Date, _
                                            ByVal lStrCodigo As String) As Double
        Dim lStr$, lDbl#
        Dim entidadeAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dtAliquota As DataTable
        Dim rowAliquota As DataRow
        Dim lStrSql As String

        lStrSql = ""
        lStrSql = lStrSql & "  SELECT * "
        lStrSql = lStrSql & "  FROM `tarifa`"
        ' Backslashes are doubled before quotes are escaped, so the backslash added in front of a
        ' quote is not doubled again; O'Neil becomes O\'Neil.
        lStrSql = lStrSql & "  WHERE num = '" & Replace(Replace(lStrCodigo, "\", "\\"), "'", "\'") & "'"
        ' A date equal to 01/01/1900 counts as not supplied. A current reading date takes the
        ' newest referencia, and a previous reading date alone takes the oldest.
        If ldtDataLeituraAtual <> CDate("01/01/1900") Then lStrSql = lStrSql & " ORDER BY referencia Desc "
        ' With both dates at 01/01/1900 no ORDER BY is added, and LIMIT 1 returns whichever
        ' matching row the server yields first.
        If ldtDataLeituraAnter <> CDate("01/01/1900") And ldtDataLeituraAtual = CDate("01/01/1900") Then lStrSql = lStrSql & " ORDER BY referencia "
        lStrSql = lStrSql & " LIMIT 1"

        Try
            entidadeAtualizaBancoDados.QUERY_NAME = lStrSql
            dtAliquota = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)
            If dtAliquota.Rows.Count > 0 Then
                For Each rowAliquota In dtAliquota.Rows
                    lStr = Trim(IIf(IsDBNull(rowAliquota.Item("valor")) = True, "0.00", rowAliquota.Item("valor")))
                    lStr = IIf(IsNumeric(lStr) = True, lStr, 0)
                    lStr = Replace(lStr, ",", ".")
                    lDbl = Val(lStr)
                Next
            End If

            TarifaIluminacaoPublica = lDbl
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Works like Aliquota_PIS and uses the same parsing of valor, but for num '40COF00001'. lDbl
    ''' is not reset explicitly but starts at the Double default 0.
    ''' </summary>
    Public Function Aliquota_COFINS(ByVal adteBase As Date) As Double
        Dim lStr$, lDbl#
        Dim entidadeAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dtAliquota As DataTable
        Dim rowAliquota As DataRow
        Dim lStrSql As String

        lStrSql = ""
        lStrSql = lStrSql & "SELECT * "
        lStrSql = lStrSql & "  FROM `codigos` "
        lStrSql = lStrSql & " WHERE `datanova` <= '" & Format(adteBase, "yyyy-MM-dd") & "' "
        lStrSql = lStrSql & "   AND `num` = '40COF00001' "
        lStrSql = lStrSql & "ORDER BY `datanova` DESC, `num` ASC "
        lStrSql = lStrSql & "LIMIT 0, 1 "
        Try
            entidadeAtualizaBancoDados.QUERY_NAME = lStrSql
            dtAliquota = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)
            If dtAliquota.Rows.Count > 0 Then
                For Each rowAliquota In dtAliquota.Rows
                    lStr = Trim(IIf(IsDBNull(rowAliquota.Item("valor")) = True, "0.00", rowAliquota.Item("valor")))
                    lStr = IIf(IsNumeric(lStr) = True, lStr, 0)
                    lStr = Replace(lStr, ",", ".")
                    lDbl = Val(lStr)
                Next
            End If

            Aliquota_COFINS = lDbl
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Picks a rate from codigos by state code, consumer class, consumption and billing date. The
    ''' class and astrUf form a nine-character account prefix. Every row with that prefix and one
    ''' trailing digit, effective by the billing date, is read in order. The Select Case on the
    ''' normalized class decides which suffix and limit test the first accepted row must pass.
    ''' </summary>
    Public Function Aliquota_ICMS( _
                            ByVal astrUf As String, _
                            ByVal adblConsumo As Double, _
                            ByVal astrClasse As String, _
                            ByVal adteFaturamento As Date, _
                            Optional ByVal astrIsento As String = "N", _
                            Optional ByVal astrInsc As String = _
                          "") As Double
        Dim lStrConta As String
        Dim lInt As Integer
        Dim entidadeAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dtAliquota As DataTable
        Dim rowAliquota As DataRow
        Dim lStrSql As String
        Dim lStrCodigo As String
        Dim lStrClasse As String
        Dim lDblConsumoLimite As Double
        Dim lDblAliquota As Double

        ' With no placeholders in astrClasse, String.Format returns it unchanged, so "5" stays "5"
        ' rather than being padded.
        lStrClasse = String.Format(astrClasse, "0000")
        ' Normalizes the class: a leading 6 keeps two characters ("62..." gives "62"), a leading
        ' digit below 4 gives 1, and anything else keeps its first character ("5..." gives "5").
        ' IIf evaluates both branches every time.
        lStrClasse = IIf(Left(lStrClasse, 1) = 6, Left(lStrClasse, 2), IIf(Val(Left(lStrClasse, 1)) < 4, 1, Left(lStrClasse, 1)))

        ' The class is padded to two characters, so class 1 yields "10" and class 62 yields "62".
        ' For example, astrUf "XX" with class 5 gives "40XXB0050".
        lStrConta = "40" & astrUf & "B00" & Left(lStrClasse & "00", 2)
        lInt = CInt(lStrClasse)
        lStrSql = ""
        lStrSql = lStrSql & "SELECT * "
        lStrSql = lStrSql & "  FROM `codigos` "
        lStrSql = lStrSql & " WHERE `datanova` <= '" & Format(adteFaturamento, "yyyy-MM-dd") & "' "
        ' The BETWEEN bounds append 0 and 9 to the nine-character prefix, so only codes of the
        ' form prefix plus one digit, such as 40XXB0051 or 40XXB0052, are returned.
        lStrSql = lStrSql & "   AND `num` BETWEEN '" & Replace(Replace(Left(lStrConta, 9), "\", "\\"), "'", "\'") & "0' AND '" & Replace(Replace(Left(lStrConta, 9), "\", "\\"), "'", "\'") & "9'"
        If astrIsento = "S" Then
            ' Adding +0 makes the server compare valor as a number, so only rows whose rate is
            ' zero stay when astrIsento is "S".
            lStrSql = lStrSql & "   AND `valor`+0 = 0 "
        End If
        ' Within the newest effective date, ascending limitkwh means the first row whose limit is
        ' at least the consumption is the smallest bracket that fits. For consumption 150 with
        ' limits 100 and 200, the 200 row wins. Rows with older dates come after it and can still
        ' match.
        lStrSql = lStrSql & "ORDER BY `datanova` DESC, `limitkwh` ASC, `num` ASC "

        Try
            entidadeAtualizaBancoDados.QUERY_NAME = lStrSql
            dtAliquota = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)
            If dtAliquota.Rows.Count > 0 Then
                For Each rowAliquota In dtAliquota.Rows
                    ' A NULL num is treated as the suffix-1 code, and a NULL limitkwh becomes 0,
                    ' so that row passes the limit test only when consumption is 0 or less.
                    lStrCodigo = IIf(IsDBNull(rowAliquota.Item("num")) = True, lStrConta & "1", rowAliquota.Item("num"))
                    lDblConsumoLimite = IIf(IsDBNull(rowAliquota.Item("limitkwh")) = True, 0, rowAliquota.Item("limitkwh"))
                    lDblAliquota = Val(Replace(IIf(IsDBNull(rowAliquota.Item("valor")) = True, 0, rowAliquota.Item("valor")), ",", "."))

                    ' Classes below 4, 61, 63, 64, 7 and 8 accept suffix 1 or 2 with the limit
                    ' test. Classes 4 and 62 take suffix 1 when astrIsento is "N" and suffix 2
                    ' otherwise. Class 9 applies only the limit test. Any other class, or a loop
                    ' that ends without Exit For, leaves the result at 0.
                    Select Case lInt
                        Case Is < 4
                            If lStrCodigo = lStrConta & 1 Or lStrCodigo = lStrConta & 2 Then
                                If adblConsumo <= lDblConsumoLimite Then
                                    Aliquota_ICMS = lDblAliquota
                                    Exit For
                                End If
                            End If

                        Case 4
                            If astrIsento = "N" Then
                                If lStrCodigo = lStrConta & 1 Then
                                    If adblConsumo <= lDblConsumoLimite Then
                                        Aliquota_ICMS = lDblAliquota
                                        Exit For
                                    End If
                                End If

                            Else
                                If lStrCodigo = lStrConta & 2 Then
                                    If adblConsumo <= lDblConsumoLimite Then
                                        Aliquota_ICMS = lDblAliquota
                                        Exit For
                                    End If
                                End If
                            End If

                        Case 5
                            If lStrCodigo = lStrConta & 1 Or lStrCodigo = lStrConta & 2 Then
                                ' With a non-empty astrInsc, the first suffix-1 row is taken
                                ' without checking its consumption limit; suffix-2 rows still go
                                ' through the limit test.
                                If Len(astrInsc) > 0 And lStrCodigo = lStrConta & 1 Then
                                    Aliquota_ICMS = lDblAliquota
                                    Exit For
                                Else
                                    If adblConsumo <= lDblConsumoLimite Then
                                        Aliquota_ICMS = lDblAliquota
                                        Exit For
                                    End If
                                End If
                            End If

                        Case 61
                            If lStrCodigo = lStrConta & 1 Or lStrCodigo = lStrConta & 2 Then
                                If adblConsumo <= lDblConsumoLimite Then
                                    Aliquota_ICMS = lDblAliquota
                                    Exit For
                                End If
                            End If

                        Case 62
                            If astrIsento = "N" Then
                                If lStrCodigo = lStrConta & 1 Then
                                    If adblConsumo <= lDblConsumoLimite Then
                                        Aliquota_ICMS = lDblAliquota
                                        Exit For
                                    End If
                                End If
                            Else
                                If lStrCodigo = lStrConta & 2 Then
                                    If adblConsumo <= lDblConsumoLimite Then
                                        Aliquota_ICMS = lDblAliquota
                                        Exit For
                                    End If
                                End If
                            End If

                        Case 63
                            If lStrCodigo = lStrConta & 1 Or lStrCodigo = lStrConta & 2 Then
                                If adblConsumo <= lDblConsumoLimite Then
                                    Aliquota_ICMS = lDblAliquota
                                    Exit For
                                End If
                            End If

                        Case 64
                            If lStrCodigo = lStrConta & 1 Or lStrCodigo = lStrConta & 2 Then
                                If adblConsumo <= lDblConsumoLimite Then
                                    Aliquota_ICMS = lDblAliquota
                                    Exit For
                                End If
                            End If

                        Case 7
                            If lStrCodigo = lStrConta & 1 Or lStrCodigo = lStrConta & 2 Then
                                If adblConsumo <= lDblConsumoLimite Then
                                    Aliquota_ICMS = lDblAliquota
                                    Exit For
                                End If
                            End If

                        Case 8
                            If lStrCodigo = lStrConta & 1 Or lStrCodigo = lStrConta & 2 Then
                                If adblConsumo <= lDblConsumoLimite Then
                                    Aliquota_ICMS = lDblAliquota
                                    Exit For
                                End If
                            End If

                        Case 9
                            If adblConsumo <= lDblConsumoLimite Then
                                Aliquota_ICMS = lDblAliquota
                                Exit For
                            End If
                    End Select
                Next
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns the matricula column of the consum row whose consreg equals alngConsId, or "0" when
    ''' no row matches. The id is a Long concatenated without quotes, so the WHERE clause compares
    ''' numbers.
    ''' </summary>
    Public Function GetMatriculaSocio(ByVal alngConsId As Long) As String
        Dim entidadeAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dtMatricula As DataTable
        Dim rowAliquota As DataRow
        Dim lStrSql As String
        Dim lStrMatricula As String

        lStrMatricula = "0"
        lStrSql = ""
        lStrSql = lStrSql & "SELECT * "
        lStrSql = lStrSql & "  FROM `consum` "
        lStrSql = lStrSql & " WHERE `consum`.`consreg` = " & alngConsId

        Try
            entidadeAtualizaBancoDados.QUERY_NAME = lStrSql
            dtMatricula = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)
            If dtMatricula.Rows.Count > 0 Then
                For Each rowAliquota In dtMatricula.Rows
                    ' NULL becomes "0". A blank value is replaced by the Integer 0, which the
                    ' String variable stores as "0". If several rows match, the last one read
                    ' wins.
                    lStrMatricula = Trim(IIf(IsDBNull(rowAliquota.Item("matricula")) = True, "0", rowAliquota.Item("matricula")))
                    If Len(lStrMatricula) = 0 Then lStrMatricula = 0
                Next
            End If
            GetMatriculaSocio = lStrMatricula
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Looks up the cod of the munic row whose nome exactly equals the given city name, escaped in
    ''' the same way as in TarifaIluminacaoPublica. The result is "" when no row matches and
    ''' "000001" when the matched cod is NULL.
    ''' </summary>
    Public Function BuscaCodEnd(ByVal astrNomeCidade As String) As String
        Dim entidadeAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dtAliquota As DataTable
        Dim rowAliquota As DataRow
        Dim lStrSql As String
        Dim lstrCodCidade As String : lstrCodCidade = ""

        lStrSql = ""
        lStrSql = lStrSql & "SELECT * "
        lStrSql = lStrSql & "  FROM `munic` "
        lStrSql = lStrSql & " WHERE `nome` = '" & Replace(Replace(astrNomeCidade, "\", "\\"), "'", "\'") & "' "
        lStrSql = lStrSql & " LIMIT 0, 1 "

        Try
            entidadeAtualizaBancoDados.QUERY_NAME = lStrSql
            dtAliquota = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)
            If dtAliquota.Rows.Count > 0 Then
                For Each rowAliquota In dtAliquota.Rows
                    lstrCodCidade = Trim(IIf(IsDBNull(rowAliquota.Item("cod")) = True, "000001", rowAliquota.Item("cod")))
                Next
            End If
            BuscaCodEnd = lstrCodCidade
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns the trimmed nmbco of the bancos row with the given ban_id. Both a missing row and a
    ''' NULL name give "", and if several rows match, the last one read wins.
    ''' </summary>
    Public Function RetornaNomeBanco(ByVal alngBcoId As Long) As String
        Dim entidadeAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dtRetorno As DataTable
        Dim rowRetorno As DataRow
        Dim lStrSql As String
        Dim lStr As String

        lStrSql = ""
        lStrSql = lStrSql & "SELECT * "
        lStrSql = lStrSql & "  FROM `bancos` "
        lStrSql = lStrSql & " WHERE `ban_id` = " & alngBcoId & " "
        Try
            entidadeAtualizaBancoDados.QUERY_NAME = lStrSql
            dtRetorno = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)
            If dtRetorno.Rows.Count > 0 Then
                For Each rowRetorno In dtRetorno.Rows
                    lStr = Trim(IIf(IsDBNull(rowRetorno.Item("nmbco")) = True, "", rowRetorno.Item("nmbco")))
                Next
            Else
                lStr = ""
            End If
            RetornaNomeBanco = lStr
        Catch ex As Exception

        End Try
    End Function

End Module
