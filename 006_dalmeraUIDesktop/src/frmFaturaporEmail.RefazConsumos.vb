' Rebuilds the stored consumption history of one account from its bills, inside a single database
' transaction. RefazConsumos first deletes the existing record, then asks repositorioNf.Select_7
' for the account's bills. It zeroes the history slots that no bill will reach and copies each
' returned bill into one of twelve numbered slots (0 to 11) on an entidadeConsumos. It saves the
' result with lInsert. The transaction is run through the objExecABD/repExecABD pair, which sends
' START TRANSACTION, COMMIT and ROLLBACK as named queries.
Imports dalmera.SuiteClient
Imports dalmera.Domain
Imports System.Net.Http
Imports Newtonsoft.Json
Imports dalmera.BLL.Repositorio
Imports dalmera.Util
Imports dalmera.Facade
Imports dalmera.UI
Imports dalmera.UI.Desktop.clsEmissao
Imports FormataTelefone
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmFaturaporEmail
    Inherits Form

    ''' <summary>
    ''' Takes the account keys (zone, book, account, unit, consumer id) and a month-year, and
    ''' rebuilds the twelve-slot history. The keys are applied twice: once without CONS_ID for
    ''' lDelete, and again on every loop pass. Bill data is taken partly from plain columns (reading
    ''' dates, paid date, total) and partly from codes found inside the ITENSSERV text through
    ''' BuscaVlrItem. Errors are handled inside the method: the caller gets no exception and no
    ''' return value, only the message box shown in the Catch.
    ''' </summary>
    Private Sub RefazConsumos(alngConsId As Integer, alngUnidId As Integer, astrZona As String, astrLivro As String, astrConta As String, astrMesAno As String)
        Dim lintQtdeDias As Integer
        Dim ldtmData As Date
        Dim ldtmDataAnt As Date
        Dim lstrLeitAtu As String
        Dim lstrMesAno As String
        Dim lstrCancelada_MesAno As String
        Dim ldbl_MEDIACONSQTDEdevolvido As Double
        Dim ldtmDataPag As Date
        Dim lstrDataPag As String
        Dim ldblValor As Double
        ' Holds either the ten-character item code found in ITENSSERV or "0". OCORRENCIAn is read
        ' from its last two characters, so it must keep at least one numeric character at the end.
        Dim lstrRetorno As String
        Dim ldblMedia As Double
        Dim lstrItensServ As String
        ' Slot counter. It starts above the highest slot and is decremented before each use, so it
        ' also records how many bills have been placed so far.
        Dim lintNFItem As Short
        Dim lentCons As New ENTIDADE.entidadeConsumos
        Dim lentNf As New ENTIDADE.entidadeNf
        Dim lrepNf As New repositorioNf
        ' Declared As Object, so Count and the For Each below are late-bound on whatever Select_7
        ' returns.
        Dim larrNf As Object
        Try
            ' A Nothing or empty argument is stored as String.Empty, so later code sees an empty
            ' string and never Nothing. These keys, with UNID_ID, are the only fields set on
            ' lentCons when lDelete runs.
            lentCons.ZONA = IIf(String.IsNullOrEmpty(astrZona), String.Empty, astrZona)
            lentCons.LIVRO = IIf(String.IsNullOrEmpty(astrLivro), String.Empty, astrLivro)
            lentCons.CONTA = IIf(String.IsNullOrEmpty(astrConta), String.Empty, astrConta)
            lentCons.UNID_ID = alngUnidId
            ' The old consumption record is deleted before anything is read, and CONS_ID has not
            ' been assigned on lentCons at this point. A new record is written only by lInsert at
            ' the end; the delete and the insert are one transaction, so an error between them
            ' rolls the delete back in the Catch.
            objExecABD.QUERY_NAME = "START TRANSACTION"
            ' The same objExecABD instance is reused later for COMMIT and ROLLBACK. Only
            ' QUERY_NAME changes, so whatever statement was set last is the one that
            ' repExecABD.Execute runs.
            repExecABD.Execute(objExecABD)
            lDelete(lentCons)


            ' Starts at 12 so that the first decrement in the loop gives 11. The first returned
            ' bill goes to slot 11, the second to slot 10, and so on. With n bills the last one
            ' lands in slot 12 - n; for example, 3 bills fill slots 11, 10 and 9.
            lintNFItem = 12

            ' Builds the filter for Select_7 from the same keys, plus CONS_ID and the month-year,
            ' which lentCons does not carry at this point. Empty arguments become String.Empty, as
            ' for lentCons.
            lentNf.ZONA = IIf(String.IsNullOrEmpty(astrZona), String.Empty, astrZona)
            lentNf.LIVRO = IIf(String.IsNullOrEmpty(astrLivro), String.Empty, astrLivro)
            lentNf.CONTA = IIf(String.IsNullOrEmpty(astrConta), String.Empty, astrConta)
            lentNf.CONS_ID = alngConsId
            lentNf.UNID_ID = alngUnidId
            lentNf.MESANO = IIf(String.IsNullOrEmpty(astrMesAno), String.Empty, astrMesAno)
            ' The query runs after lDelete and inside the open transaction. Its row order decides
            ' the slot layout: row 1 goes to slot 11 and row k goes to slot 12 - k.
            larrNf = lrepNf.Select_7(lentNf)
            ' With zero rows nothing is zeroed, filled or inserted, but execution still reaches
            ' the COMMIT below, so the delete is committed.
            If larrNf.Count <> 0 Then
                ' Blanks every slot the loop will not fill. With one bill only slot 11 is filled,
                ' so slots 0 to 10 get the placeholders: 0 for numbers, a single space for text,
                ' and 01/01/0001 for the paid date. Each following branch blanks one slot fewer.
                If larrNf.Count = 1 Then
                    lentCons.DIAS0 = 0
                    lentCons.LEIT0 = 0
                    lentCons.MESANO0 = " "
                    lentCons.CONSUMO0 = 0
                    lentCons.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR0 = 0
                    lentCons.OCORRENCIA0 = " "
                    lentCons.MEDIA0 = " "
                    lentCons.DIAS1 = 0
                    lentCons.LEIT1 = 0
                    lentCons.MESANO1 = " "
                    lentCons.CONSUMO1 = 0
                    lentCons.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR1 = 0
                    lentCons.OCORRENCIA1 = " "
                    lentCons.MEDIA1 = " "
                    lentCons.DIAS2 = 0
                    lentCons.LEIT2 = 0
                    lentCons.MESANO2 = " "
                    lentCons.CONSUMO2 = 0
                    lentCons.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR2 = 0
                    lentCons.OCORRENCIA2 = " "
                    lentCons.MEDIA2 = " "
                    lentCons.DIAS3 = 0
                    lentCons.LEIT3 = 0
                    lentCons.MESANO3 = " "
                    lentCons.CONSUMO3 = 0
                    lentCons.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR3 = 0
                    lentCons.OCORRENCIA3 = " "
                    lentCons.MEDIA3 = " "
                    lentCons.DIAS4 = 0
                    lentCons.LEIT4 = 0
                    lentCons.MESANO4 = " "
                    lentCons.CONSUMO4 = 0
                    lentCons.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR4 = 0
                    lentCons.OCORRENCIA4 = " "
                    lentCons.MEDIA4 = " "
                    lentCons.DIAS5 = 0
                    lentCons.LEIT5 = 0
                    lentCons.MESANO5 = " "
                    lentCons.CONSUMO5 = 0
                    lentCons.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR5 = 0
                    lentCons.OCORRENCIA5 = " "
                    lentCons.MEDIA5 = " "
                    lentCons.DIAS6 = 0
                    lentCons.LEIT6 = 0
                    lentCons.MESANO6 = " "
                    lentCons.CONSUMO6 = 0
                    lentCons.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR6 = 0
                    lentCons.OCORRENCIA6 = " "
                    lentCons.MEDIA6 = " "
                    lentCons.DIAS7 = 0
                    lentCons.LEIT7 = 0
                    lentCons.MESANO7 = " "
                    lentCons.CONSUMO7 = 0
                    lentCons.DATAPAG7 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR7 = 0
                    lentCons.OCORRENCIA7 = " "
                    lentCons.MEDIA7 = " "
                    lentCons.DIAS8 = 0
                    lentCons.LEIT8 = 0
                    lentCons.MESANO8 = " "
                    lentCons.CONSUMO8 = 0
                    lentCons.DATAPAG8 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR8 = 0
                    lentCons.OCORRENCIA8 = " "
                    lentCons.MEDIA8 = " "
                    lentCons.DIAS9 = 0
                    lentCons.LEIT9 = 0
                    lentCons.MESANO9 = " "
                    lentCons.CONSUMO9 = 0
                    lentCons.DATAPAG9 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR9 = 0
                    lentCons.OCORRENCIA9 = " "
                    lentCons.MEDIA9 = " "
                    lentCons.DIAS10 = 0
                    lentCons.LEIT10 = 0
                    lentCons.MESANO10 = " "
                    lentCons.CONSUMO10 = 0
                    lentCons.DATAPAG10 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR10 = 0
                    lentCons.OCORRENCIA10 = " "
                    lentCons.MEDIA10 = " "
                ElseIf larrNf.Count = 2 Then
                    ' Two bills fill slots 11 and 10, so slots 0 to 9 are blanked. Slot 10 gets no
                    ' placeholder here because the loop always writes it in this case.
                    lentCons.DIAS0 = 0
                    lentCons.LEIT0 = 0
                    lentCons.MESANO0 = " "
                    lentCons.CONSUMO0 = 0
                    lentCons.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR0 = 0
                    lentCons.OCORRENCIA0 = " "
                    lentCons.MEDIA0 = " "
                    lentCons.DIAS1 = 0
                    lentCons.LEIT1 = 0
                    lentCons.MESANO1 = " "
                    lentCons.CONSUMO1 = 0
                    lentCons.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR1 = 0
                    lentCons.OCORRENCIA1 = " "
                    lentCons.MEDIA1 = " "
                    lentCons.DIAS2 = 0
                    lentCons.LEIT2 = 0
                    lentCons.MESANO2 = " "
                    lentCons.CONSUMO2 = 0
                    lentCons.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR2 = 0
                    lentCons.OCORRENCIA2 = " "
                    lentCons.MEDIA2 = " "
                    lentCons.DIAS3 = 0
                    lentCons.LEIT3 = 0
                    lentCons.MESANO3 = " "
                    lentCons.CONSUMO3 = 0
                    lentCons.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR3 = 0
                    lentCons.OCORRENCIA3 = " "
                    lentCons.MEDIA3 = " "
                    lentCons.DIAS4 = 0
                    lentCons.LEIT4 = 0
                    lentCons.MESANO4 = " "
                    lentCons.CONSUMO4 = 0
                    lentCons.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR4 = 0
                    lentCons.OCORRENCIA4 = " "
                    lentCons.MEDIA4 = " "
                    lentCons.DIAS5 = 0
                    lentCons.LEIT5 = 0
                    lentCons.MESANO5 = " "
                    lentCons.CONSUMO5 = 0
                    lentCons.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR5 = 0
                    lentCons.OCORRENCIA5 = " "
                    lentCons.MEDIA5 = " "
                    lentCons.DIAS6 = 0
                    lentCons.LEIT6 = 0
                    lentCons.MESANO6 = " "
                    lentCons.CONSUMO6 = 0
                    lentCons.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR6 = 0
                    lentCons.OCORRENCIA6 = " "
                    lentCons.MEDIA6 = " "
                    lentCons.DIAS7 = 0
                    lentCons.LEIT7 = 0
                    lentCons.MESANO7 = " "
                    lentCons.CONSUMO7 = 0
                    lentCons.DATAPAG7 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR7 = 0
                    lentCons.OCORRENCIA7 = " "
                    lentCons.MEDIA7 = " "
                    lentCons.DIAS8 = 0
                    lentCons.LEIT8 = 0
                    lentCons.MESANO8 = " "
                    lentCons.CONSUMO8 = 0
                    lentCons.DATAPAG8 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR8 = 0
                    lentCons.OCORRENCIA8 = " "
                    lentCons.MEDIA8 = " "
                    lentCons.DIAS9 = 0
                    lentCons.LEIT9 = 0
                    lentCons.MESANO9 = " "
                    lentCons.CONSUMO9 = 0
                    lentCons.DATAPAG9 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR9 = 0
                    lentCons.OCORRENCIA9 = " "
                    lentCons.MEDIA9 = " "
                ElseIf larrNf.Count = 3 Then
                    ' Three bills fill slots 11, 10 and 9, which leaves slots 0 to 8 to blank.
                    lentCons.DIAS0 = 0
                    lentCons.LEIT0 = 0
                    lentCons.MESANO0 = " "
                    lentCons.CONSUMO0 = 0
                    lentCons.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR0 = 0
                    lentCons.OCORRENCIA0 = " "
                    lentCons.MEDIA0 = " "
                    lentCons.DIAS1 = 0
                    lentCons.LEIT1 = 0
                    lentCons.MESANO1 = " "
                    lentCons.CONSUMO1 = 0
                    lentCons.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR1 = 0
                    lentCons.OCORRENCIA1 = " "
                    lentCons.MEDIA1 = " "
                    lentCons.DIAS2 = 0
                    lentCons.LEIT2 = 0
                    lentCons.MESANO2 = " "
                    lentCons.CONSUMO2 = 0
                    lentCons.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR2 = 0
                    lentCons.OCORRENCIA2 = " "
                    lentCons.MEDIA2 = " "
                    lentCons.DIAS3 = 0
                    lentCons.LEIT3 = 0
                    lentCons.MESANO3 = " "
                    lentCons.CONSUMO3 = 0
                    lentCons.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR3 = 0
                    lentCons.OCORRENCIA3 = " "
                    lentCons.MEDIA3 = " "
                    lentCons.DIAS4 = 0
                    lentCons.LEIT4 = 0
                    lentCons.MESANO4 = " "
                    lentCons.CONSUMO4 = 0
                    lentCons.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR4 = 0
                    lentCons.OCORRENCIA4 = " "
                    lentCons.MEDIA4 = " "
                    lentCons.DIAS5 = 0
                    lentCons.LEIT5 = 0
                    lentCons.MESANO5 = " "
                    lentCons.CONSUMO5 = 0
                    lentCons.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR5 = 0
                    lentCons.OCORRENCIA5 = " "
                    lentCons.MEDIA5 = " "
                    lentCons.DIAS6 = 0
                    lentCons.LEIT6 = 0
                    lentCons.MESANO6 = " "
                    lentCons.CONSUMO6 = 0
                    lentCons.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR6 = 0
                    lentCons.OCORRENCIA6 = " "
                    lentCons.MEDIA6 = " "
                    lentCons.DIAS7 = 0
                    lentCons.LEIT7 = 0
                    lentCons.MESANO7 = " "
                    lentCons.CONSUMO7 = 0
                    lentCons.DATAPAG7 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR7 = 0
                    lentCons.OCORRENCIA7 = " "
                    lentCons.MEDIA7 = " "
                    lentCons.DIAS8 = 0
                    lentCons.LEIT8 = 0
                    lentCons.MESANO8 = " "
                    lentCons.CONSUMO8 = 0
                    lentCons.DATAPAG8 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR8 = 0
                    lentCons.OCORRENCIA8 = " "
                    lentCons.MEDIA8 = " "
                ElseIf larrNf.Count = 4 Then
                    ' Four bills fill slots 11 down to 8, so only slots 0 to 7 are blanked here.
                    lentCons.DIAS0 = 0
                    lentCons.LEIT0 = 0
                    lentCons.MESANO0 = " "
                    lentCons.CONSUMO0 = 0
                    lentCons.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR0 = 0
                    lentCons.OCORRENCIA0 = " "
                    lentCons.MEDIA0 = " "
                    lentCons.DIAS1 = 0
                    lentCons.LEIT1 = 0
                    lentCons.MESANO1 = " "
                    lentCons.CONSUMO1 = 0
                    lentCons.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR1 = 0
                    lentCons.OCORRENCIA1 = " "
                    lentCons.MEDIA1 = " "
                    lentCons.DIAS2 = 0
                    lentCons.LEIT2 = 0
                    lentCons.MESANO2 = " "
                    lentCons.CONSUMO2 = 0
                    lentCons.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR2 = 0
                    lentCons.OCORRENCIA2 = " "
                    lentCons.MEDIA2 = " "
                    lentCons.DIAS3 = 0
                    lentCons.LEIT3 = 0
                    lentCons.MESANO3 = " "
                    lentCons.CONSUMO3 = 0
                    lentCons.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR3 = 0
                    lentCons.OCORRENCIA3 = " "
                    lentCons.MEDIA3 = " "
                    lentCons.DIAS4 = 0
                    lentCons.LEIT4 = 0
                    lentCons.MESANO4 = " "
                    lentCons.CONSUMO4 = 0
                    lentCons.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR4 = 0
                    lentCons.OCORRENCIA4 = " "
                    lentCons.MEDIA4 = " "
                    lentCons.DIAS5 = 0
                    lentCons.LEIT5 = 0
                    lentCons.MESANO5 = " "
                    lentCons.CONSUMO5 = 0
                    lentCons.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR5 = 0
                    lentCons.OCORRENCIA5 = " "
                    lentCons.MEDIA5 = " "
                    lentCons.DIAS6 = 0
                    lentCons.LEIT6 = 0
                    lentCons.MESANO6 = " "
                    lentCons.CONSUMO6 = 0
                    lentCons.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR6 = 0
                    lentCons.OCORRENCIA6 = " "
                    lentCons.MEDIA6 = " "
                    lentCons.DIAS7 = 0
                    lentCons.LEIT7 = 0
                    lentCons.MESANO7 = " "
                    lentCons.CONSUMO7 = 0
                    lentCons.DATAPAG7 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR7 = 0
                    lentCons.OCORRENCIA7 = " "
                    lentCons.MEDIA7 = " "
                ElseIf larrNf.Count = 5 Then
                    ' Five bills fill slots 11 down to 7, so only slots 0 to 6 are blanked here.
                    lentCons.DIAS0 = 0
                    lentCons.LEIT0 = 0
                    lentCons.MESANO0 = " "
                    lentCons.CONSUMO0 = 0
                    lentCons.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR0 = 0
                    lentCons.OCORRENCIA0 = " "
                    lentCons.MEDIA0 = " "
                    lentCons.DIAS1 = 0
                    lentCons.LEIT1 = 0
                    lentCons.MESANO1 = " "
                    lentCons.CONSUMO1 = 0
                    lentCons.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR1 = 0
                    lentCons.OCORRENCIA1 = " "
                    lentCons.MEDIA1 = " "
                    lentCons.DIAS2 = 0
                    lentCons.LEIT2 = 0
                    lentCons.MESANO2 = " "
                    lentCons.CONSUMO2 = 0
                    lentCons.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR2 = 0
                    lentCons.OCORRENCIA2 = " "
                    lentCons.MEDIA2 = " "
                    lentCons.DIAS3 = 0
                    lentCons.LEIT3 = 0
                    lentCons.MESANO3 = " "
                    lentCons.CONSUMO3 = 0
                    lentCons.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR3 = 0
                    lentCons.OCORRENCIA3 = " "
                    lentCons.MEDIA3 = " "
                    lentCons.DIAS4 = 0
                    lentCons.LEIT4 = 0
                    lentCons.MESANO4 = " "
                    lentCons.CONSUMO4 = 0
                    lentCons.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR4 = 0
                    lentCons.OCORRENCIA4 = " "
                    lentCons.MEDIA4 = " "
                    lentCons.DIAS5 = 0
                    lentCons.LEIT5 = 0
                    lentCons.MESANO5 = " "
                    lentCons.CONSUMO5 = 0
                    lentCons.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR5 = 0
                    lentCons.OCORRENCIA5 = " "
                    lentCons.MEDIA5 = " "
                    lentCons.DIAS6 = 0
                    lentCons.LEIT6 = 0
                    lentCons.MESANO6 = " "
                    lentCons.CONSUMO6 = 0
                    lentCons.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR6 = 0
                    lentCons.OCORRENCIA6 = " "
                    lentCons.MEDIA6 = " "
                ElseIf larrNf.Count = 6 Then
                    ' Six bills fill slots 11 down to 6, so only slots 0 to 5 are blanked here.
                    lentCons.DIAS0 = 0
                    lentCons.LEIT0 = 0
                    lentCons.MESANO0 = " "
                    lentCons.CONSUMO0 = 0
                    lentCons.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR0 = 0
                    lentCons.OCORRENCIA0 = " "
                    lentCons.MEDIA0 = " "
                    lentCons.DIAS1 = 0
                    lentCons.LEIT1 = 0
                    lentCons.MESANO1 = " "
                    lentCons.CONSUMO1 = 0
                    lentCons.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR1 = 0
                    lentCons.OCORRENCIA1 = " "
                    lentCons.MEDIA1 = " "
                    lentCons.DIAS2 = 0
                    lentCons.LEIT2 = 0
                    lentCons.MESANO2 = " "
                    lentCons.CONSUMO2 = 0
                    lentCons.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR2 = 0
                    lentCons.OCORRENCIA2 = " "
                    lentCons.MEDIA2 = " "
                    lentCons.DIAS3 = 0
                    lentCons.LEIT3 = 0
                    lentCons.MESANO3 = " "
                    lentCons.CONSUMO3 = 0
                    lentCons.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR3 = 0
                    lentCons.OCORRENCIA3 = " "
                    lentCons.MEDIA3 = " "
                    lentCons.DIAS4 = 0
                    lentCons.LEIT4 = 0
                    lentCons.MESANO4 = " "
                    lentCons.CONSUMO4 = 0
                    lentCons.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR4 = 0
                    lentCons.OCORRENCIA4 = " "
                    lentCons.MEDIA4 = " "
                    lentCons.DIAS5 = 0
                    lentCons.LEIT5 = 0
                    lentCons.MESANO5 = " "
                    lentCons.CONSUMO5 = 0
                    lentCons.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR5 = 0
                    lentCons.OCORRENCIA5 = " "
                    lentCons.MEDIA5 = " "
                ElseIf larrNf.Count = 7 Then
                    ' Seven bills fill slots 11 down to 5, so only slots 0 to 4 are blanked here.
                    lentCons.DIAS0 = 0
                    lentCons.LEIT0 = 0
                    lentCons.MESANO0 = " "
                    lentCons.CONSUMO0 = 0
                    lentCons.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR0 = 0
                    lentCons.OCORRENCIA0 = " "
                    lentCons.MEDIA0 = " "
                    lentCons.DIAS1 = 0
                    lentCons.LEIT1 = 0
                    lentCons.MESANO1 = " "
                    lentCons.CONSUMO1 = 0
                    lentCons.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR1 = 0
                    lentCons.OCORRENCIA1 = " "
                    lentCons.MEDIA1 = " "
                    lentCons.DIAS2 = 0
                    lentCons.LEIT2 = 0
                    lentCons.MESANO2 = " "
                    lentCons.CONSUMO2 = 0
                    lentCons.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR2 = 0
                    lentCons.OCORRENCIA2 = " "
                    lentCons.MEDIA2 = " "
                    lentCons.DIAS3 = 0
                    lentCons.LEIT3 = 0
                    lentCons.MESANO3 = " "
                    lentCons.CONSUMO3 = 0
                    lentCons.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR3 = 0
                    lentCons.OCORRENCIA3 = " "
                    lentCons.MEDIA3 = " "
                    lentCons.DIAS4 = 0
                    lentCons.LEIT4 = 0
                    lentCons.MESANO4 = " "
                    lentCons.CONSUMO4 = 0
                    lentCons.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR4 = 0
                    lentCons.OCORRENCIA4 = " "
                    lentCons.MEDIA4 = " "

                ElseIf larrNf.Count = 8 Then
                    ' Eight bills fill slots 11 down to 4, so only slots 0 to 3 are blanked here.
                    lentCons.DIAS0 = 0
                    lentCons.LEIT0 = 0
                    lentCons.MESANO0 = " "
                    lentCons.CONSUMO0 = 0
                    lentCons.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR0 = 0
                    lentCons.OCORRENCIA0 = " "
                    lentCons.MEDIA0 = " "
                    lentCons.DIAS1 = 0
                    lentCons.LEIT1 = 0
                    lentCons.MESANO1 = " "
                    lentCons.CONSUMO1 = 0
                    lentCons.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR1 = 0
                    lentCons.OCORRENCIA1 = " "
                    lentCons.MEDIA1 = " "
                    lentCons.DIAS2 = 0
                    lentCons.LEIT2 = 0
                    lentCons.MESANO2 = " "
                    lentCons.CONSUMO2 = 0
                    lentCons.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR2 = 0
                    lentCons.OCORRENCIA2 = " "
                    lentCons.MEDIA2 = " "
                    lentCons.DIAS3 = 0
                    lentCons.LEIT3 = 0
                    lentCons.MESANO3 = " "
                    lentCons.CONSUMO3 = 0
                    lentCons.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR3 = 0
                    lentCons.OCORRENCIA3 = " "
                    lentCons.MEDIA3 = " "

                ElseIf larrNf.Count = 9 Then
                    ' Nine bills fill slots 11 down to 3, so only slots 0 to 2 are blanked here.
                    lentCons.DIAS0 = 0
                    lentCons.LEIT0 = 0
                    lentCons.MESANO0 = " "
                    lentCons.CONSUMO0 = 0
                    lentCons.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR0 = 0
                    lentCons.OCORRENCIA0 = " "
                    lentCons.MEDIA0 = " "
                    lentCons.DIAS1 = 0
                    lentCons.LEIT1 = 0
                    lentCons.MESANO1 = " "
                    lentCons.CONSUMO1 = 0
                    lentCons.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR1 = 0
                    lentCons.OCORRENCIA1 = " "
                    lentCons.MEDIA1 = " "
                    lentCons.DIAS2 = 0
                    lentCons.LEIT2 = 0
                    lentCons.MESANO2 = " "
                    lentCons.CONSUMO2 = 0
                    lentCons.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR2 = 0
                    lentCons.OCORRENCIA2 = " "
                    lentCons.MEDIA2 = " "

                ElseIf larrNf.Count = 10 Then
                    ' Ten bills fill slots 11 down to 2, so only slots 0 and 1 are blanked here.
                    lentCons.DIAS0 = 0
                    lentCons.LEIT0 = 0
                    lentCons.MESANO0 = " "
                    lentCons.CONSUMO0 = 0
                    lentCons.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR0 = 0
                    lentCons.OCORRENCIA0 = " "
                    lentCons.MEDIA0 = " "
                    lentCons.DIAS1 = 0
                    lentCons.LEIT1 = 0
                    lentCons.MESANO1 = " "
                    lentCons.CONSUMO1 = 0
                    lentCons.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR1 = 0
                    lentCons.OCORRENCIA1 = " "
                    lentCons.MEDIA1 = " "

                ElseIf larrNf.Count = 11 Then
                    ' Eleven bills fill slots 11 down to 1, so slot 0 is the only one blanked. No
                    ' branch exists for twelve or more bills, because the loop then writes every
                    ' slot itself.
                    lentCons.DIAS0 = 0
                    lentCons.LEIT0 = 0
                    lentCons.MESANO0 = " "
                    lentCons.CONSUMO0 = 0
                    lentCons.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCons.VALOR0 = 0
                    lentCons.OCORRENCIA0 = " "
                    lentCons.MEDIA0 = " "
                End If
                ' The loop variable is lentNf, so the filter entity built above is replaced by
                ' each returned row in turn. Once the loop starts, lentNf no longer holds the
                ' filter values.
                For Each lentNf In larrNf
                    ' Decrementing before use maps row 1 to slot 11 and row 12 to slot 0. A
                    ' thirteenth or later row drives the counter to -1 or below, matches no slot
                    ' in the chain below, and is skipped.
                    lintNFItem -= 1

                    ' A DBNull reading date is replaced by the year-1900 default, which is
                    ' converted to Date on assignment. IIf evaluates both branches, which works
                    ' here because each branch is a plain property read.
                    ldtmData = IIf(IsDBNull(lentNf.DATALEIT), "1900-01-01", lentNf.DATALEIT)
                    ldtmDataAnt = IIf(IsDBNull(lentNf.DATALEITANT), "1900-01-01", lentNf.DATALEITANT)

                    ' Counts whole days from the previous reading to this one. For example,
                    ' readings 30 days apart give 30. If both dates are DBNull the result is 0. If
                    ' only the previous date is DBNull, the count runs from the year-1900 default
                    ' and becomes very large.
                    lintQtdeDias = DateDiff(DateInterval.Day, ldtmDataAnt, ldtmData)
                    lstrMesAno = IIf(IsDBNull(lentNf.MESANO), String.Empty, lentNf.MESANO)
                    ' The value is trimmed, so a cancelled month-year made only of spaces counts
                    ' as empty in the MESANO choice below.
                    lstrCancelada_MesAno = Trim(IIf(IsDBNull(lentNf.CANCELADA_MESANO), String.Empty, lentNf.CANCELADA_MESANO))
                    ' A DBNull paid date gets the same year-1900 default as the reading dates. The
                    ' check below turns that default into the year-one form.
                    ldtmDataPag = IIf(IsDBNull(lentNf.DATAPAG), "1900-01-01", lentNf.DATAPAG)
                    ' A DBNull total becomes 0, so the VALOR slot always holds a number.
                    ldblValor = IIf(IsDBNull(lentNf.VALORTOT), 0, lentNf.VALORTOT)
                    ' An empty ITENSSERV string skips every item lookup below and zeroes reading,
                    ' consumption, code and average.
                    lstrItensServ = IIf(IsDBNull(lentNf.ITENSSERV), String.Empty, lentNf.ITENSSERV)
                    ' Both placeholder dates, the DBNull default and the 01/01/0001 minimum, are
                    ' stored as the single text "0001-01-01". This keeps unpaid bills in the same
                    ' form as the date used in the blanked slots.
                    If ldtmDataPag = "01/01/1900" Or ldtmDataPag = "01/01/0001" Then
                        lstrDataPag = "0001-01-01"
                    Else
                        ' A real paid date is written as text in year-month-day order. DATAPAGn
                        ' therefore receives text in both branches.
                        lstrDataPag = Support.Format(ldtmDataPag, "yyyy-MM-dd")
                    End If
                    If Len(lstrItensServ) > 0 Then
                        ' The reading is fetched by its item code through BuscaVlrItem. Its result
                        ' may be numeric or not; the IsNumeric check in each slot branch handles
                        ' both cases.
                        lstrLeitAtu = BuscaVlrItem(lstrItensServ, "0302990039")

                        ' The consumption is fetched by its own item code and passed to Arredondar
                        ' with 0 before it is stored in CONSUMOn.
                        ldbl_MEDIACONSQTDEdevolvido = Arredondar(BuscaVlrItem(lstrItensServ, "030201008"), 0)
                        ' InStr is 1-based and returns 0 when the prefix is absent, so only a real
                        ' match reaches the Mid call.
                        If InStr(1, lstrItensServ, "90410000") > 0 Then
                            ' Copies ten characters starting at the match. For example, a match at
                            ' position 21 copies characters 21 to 30: the eight-character prefix
                            ' plus the two characters after it. Near the end of the string Mid
                            ' returns whatever characters remain.
                            lstrRetorno = Mid(lstrItensServ, InStr(1, lstrItensServ, "90410000"), 10)
                            ' The average is looked up using the full ten-character code just
                            ' extracted, not the bare prefix.
                            ldblMedia = BuscaVlrItem(lstrItensServ, lstrRetorno)
                        Else
                            ' Assigning 0 stores the text "0". Right("0", 2) then gives "0" and
                            ' CInt gives 0, so OCORRENCIAn is 0 when the prefix is missing.
                            lstrRetorno = 0
                            ldblMedia = 0
                        End If
                    Else
                        ' With no items text, reading, consumption, code and average all fall back
                        ' to 0. A bill without items still fills its slot with dates, paid date
                        ' and total.
                        lstrLeitAtu = 0
                        ldbl_MEDIACONSQTDEdevolvido = 0
                        lstrRetorno = 0
                        ldblMedia = 0
                    End If
                    ' The keys are reassigned on every pass, and CONS_ID is set only here.
                    ' lentCons therefore carries CONS_ID only when at least one row was returned,
                    ' which is the only case in which lInsert runs.
                    lentCons.ZONA = IIf(String.IsNullOrEmpty(astrZona), String.Empty, astrZona)
                    lentCons.LIVRO = IIf(String.IsNullOrEmpty(astrLivro), String.Empty, astrLivro)
                    lentCons.CONTA = IIf(String.IsNullOrEmpty(astrConta), String.Empty, astrConta)
                    lentCons.UNID_ID = alngUnidId
                    lentCons.CONS_ID = alngConsId
                    ' Slot 0 is reached only by the twelfth row, so it holds real data only when
                    ' Select_7 returns at least twelve bills.
                    If lintNFItem = 0 Then
                        lentCons.DIAS0 = lintQtdeDias
                        ' A numeric reading goes through Arredondar with 0. Any other reading,
                        ' including an empty one, is stored in LEITn as it is.
                        If IsNumeric(lstrLeitAtu) Then
                            lentCons.LEIT0 = Arredondar(IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu), 0)
                        Else
                            lentCons.LEIT0 = IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu)
                        End If
                        ' The cancelled month-year wins whenever it is non-empty after trimming.
                        ' Otherwise the bill's own MESANO is used, which may itself be empty if
                        ' the column was DBNull.
                        lentCons.MESANO0 = IIf(IIf(String.IsNullOrEmpty(lstrCancelada_MesAno), String.Empty, lstrCancelada_MesAno) <> String.Empty, lstrCancelada_MesAno, lstrMesAno)
                        lentCons.CONSUMO0 = ldbl_MEDIACONSQTDEdevolvido
                        ' lstrDataPag is never empty at this point, because both branches of the
                        ' paid-date check assign it. The IIf therefore always passes the formatted
                        ' text through.
                        lentCons.DATAPAG0 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        lentCons.VALOR0 = ldblValor
                        ' Takes the last two characters of the extracted code. For a code whose
                        ' final two characters are 12, the value is 12. A code ending in
                        ' non-digits would make CInt throw, sending control to the rollback.
                        lentCons.OCORRENCIA0 = CInt(Strings.Right(lstrRetorno, 2))
                        ' The average is stored as a Double. When no code was found it is 0.
                        lentCons.MEDIA0 = CDbl(ldblMedia)
                    ElseIf lintNFItem = 1 Then
                        ' Slot 1 receives the eleventh returned row. It uses the same per-field
                        ' rules as slot 0, and this holds for every slot branch down to slot 11.
                        lentCons.DIAS1 = lintQtdeDias
                        If IsNumeric(lstrLeitAtu) Then
                            lentCons.LEIT1 = Arredondar(IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu), 0)
                        Else
                            lentCons.LEIT1 = IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu)
                        End If
                        lentCons.MESANO1 = IIf(IIf(String.IsNullOrEmpty(lstrCancelada_MesAno), String.Empty, lstrCancelada_MesAno) <> String.Empty, lstrCancelada_MesAno, lstrMesAno)
                        lentCons.CONSUMO1 = ldbl_MEDIACONSQTDEdevolvido
                        lentCons.DATAPAG1 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        lentCons.VALOR1 = ldblValor
                        lentCons.OCORRENCIA1 = CInt(Strings.Right(lstrRetorno, 2))
                        lentCons.MEDIA1 = CDbl(ldblMedia)
                    ElseIf lintNFItem = 2 Then
                        ' Slot 2 receives the tenth returned row, so it holds data only when at
                        ' least ten bills were returned.
                        lentCons.DIAS2 = lintQtdeDias
                        If IsNumeric(lstrLeitAtu) Then
                            lentCons.LEIT2 = Arredondar(IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu), 0)
                        Else
                            lentCons.LEIT2 = IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu)
                        End If
                        lentCons.MESANO2 = IIf(IIf(String.IsNullOrEmpty(lstrCancelada_MesAno), String.Empty, lstrCancelada_MesAno) <> String.Empty, lstrCancelada_MesAno, lstrMesAno)
                        lentCons.CONSUMO2 = ldbl_MEDIACONSQTDEdevolvido
                        lentCons.DATAPAG2 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)

                        lentCons.VALOR2 = ldblValor

                        lentCons.OCORRENCIA2 = CInt(Strings.Right(lstrRetorno, 2))
                        lentCons.MEDIA2 = CDbl(ldblMedia)
                    ElseIf lintNFItem = 3 Then
                        ' Slot 3 receives the ninth returned row. With fewer than nine bills it
                        ' keeps the placeholders set above.
                        lentCons.DIAS3 = lintQtdeDias
                        If IsNumeric(lstrLeitAtu) Then
                            lentCons.LEIT3 = Arredondar(IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu), 0)
                        Else
                            lentCons.LEIT3 = IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu)
                        End If
                        lentCons.MESANO3 = IIf(IIf(String.IsNullOrEmpty(lstrCancelada_MesAno), String.Empty, lstrCancelada_MesAno) <> String.Empty, lstrCancelada_MesAno, lstrMesAno)
                        lentCons.CONSUMO3 = ldbl_MEDIACONSQTDEdevolvido
                        lentCons.DATAPAG3 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)

                        lentCons.VALOR3 = ldblValor
                        lentCons.OCORRENCIA3 = CInt(Strings.Right(lstrRetorno, 2))
                        lentCons.MEDIA3 = CDbl(ldblMedia)
                    ElseIf lintNFItem = 4 Then
                        ' Slot 4 receives the eighth returned row.
                        lentCons.DIAS4 = lintQtdeDias
                        If IsNumeric(lstrLeitAtu) Then
                            lentCons.LEIT4 = Arredondar(IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu), 0)
                        Else
                            lentCons.LEIT4 = IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu)
                        End If
                        lentCons.MESANO4 = IIf(IIf(String.IsNullOrEmpty(lstrCancelada_MesAno), String.Empty, lstrCancelada_MesAno) <> String.Empty, lstrCancelada_MesAno, lstrMesAno)
                        lentCons.CONSUMO4 = ldbl_MEDIACONSQTDEdevolvido
                        lentCons.DATAPAG4 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        lentCons.VALOR4 = ldblValor
                        lentCons.OCORRENCIA4 = CInt(Strings.Right(lstrRetorno, 2))
                        lentCons.MEDIA4 = CDbl(ldblMedia)
                    ElseIf lintNFItem = 5 Then
                        ' Slot 5 receives the seventh returned row.
                        lentCons.DIAS5 = lintQtdeDias
                        If IsNumeric(lstrLeitAtu) Then
                            lentCons.LEIT5 = Arredondar(IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu), 0)
                        Else
                            lentCons.LEIT5 = IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu)
                        End If
                        lentCons.MESANO5 = IIf(IIf(String.IsNullOrEmpty(lstrCancelada_MesAno), String.Empty, lstrCancelada_MesAno) <> String.Empty, lstrCancelada_MesAno, lstrMesAno)
                        lentCons.CONSUMO5 = ldbl_MEDIACONSQTDEdevolvido
                        lentCons.DATAPAG5 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        lentCons.VALOR5 = ldblValor
                        lentCons.OCORRENCIA5 = CInt(Strings.Right(lstrRetorno, 2))
                        lentCons.MEDIA5 = CDbl(ldblMedia)
                    ElseIf lintNFItem = 6 Then
                        ' Slot 6 receives the sixth returned row, so with six bills the rows fill
                        ' slots 11 down to 6.
                        lentCons.DIAS6 = lintQtdeDias
                        If IsNumeric(lstrLeitAtu) Then
                            lentCons.LEIT6 = Arredondar(IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu), 0)
                        Else
                            lentCons.LEIT6 = IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu)
                        End If
                        lentCons.MESANO6 = IIf(IIf(String.IsNullOrEmpty(lstrCancelada_MesAno), String.Empty, lstrCancelada_MesAno) <> String.Empty, lstrCancelada_MesAno, lstrMesAno)
                        lentCons.CONSUMO6 = ldbl_MEDIACONSQTDEdevolvido
                        lentCons.DATAPAG6 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        lentCons.VALOR6 = ldblValor
                        lentCons.OCORRENCIA6 = CInt(Strings.Right(lstrRetorno, 2))
                        lentCons.MEDIA6 = CDbl(ldblMedia)
                    ElseIf lintNFItem = 7 Then
                        ' Slot 7 receives the fifth returned row.
                        lentCons.DIAS7 = lintQtdeDias
                        If IsNumeric(lstrLeitAtu) Then
                            lentCons.LEIT7 = Arredondar(IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu), 0)
                        Else
                            lentCons.LEIT7 = IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu)
                        End If
                        lentCons.MESANO7 = IIf(IIf(String.IsNullOrEmpty(lstrCancelada_MesAno), String.Empty, lstrCancelada_MesAno) <> String.Empty, lstrCancelada_MesAno, lstrMesAno)
                        lentCons.CONSUMO7 = ldbl_MEDIACONSQTDEdevolvido
                        lentCons.DATAPAG7 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        lentCons.VALOR7 = ldblValor
                        lentCons.OCORRENCIA7 = CInt(Strings.Right(lstrRetorno, 2))
                        lentCons.MEDIA7 = CDbl(ldblMedia)
                    ElseIf lintNFItem = 8 Then
                        ' Slot 8 receives the fourth returned row.
                        lentCons.DIAS8 = lintQtdeDias
                        If IsNumeric(lstrLeitAtu) Then
                            lentCons.LEIT8 = Arredondar(IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu), 0)
                        Else
                            lentCons.LEIT8 = IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu)
                        End If
                        lentCons.MESANO8 = IIf(IIf(String.IsNullOrEmpty(lstrCancelada_MesAno), String.Empty, lstrCancelada_MesAno) <> String.Empty, lstrCancelada_MesAno, lstrMesAno)
                        lentCons.CONSUMO8 = ldbl_MEDIACONSQTDEdevolvido
                        lentCons.DATAPAG8 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        lentCons.VALOR8 = ldblValor
                        lentCons.OCORRENCIA8 = CInt(Strings.Right(lstrRetorno, 2))
                        lentCons.MEDIA8 = CDbl(ldblMedia)
                    ElseIf lintNFItem = 9 Then
                        ' Slot 9 receives the third returned row.
                        lentCons.DIAS9 = lintQtdeDias
                        If IsNumeric(lstrLeitAtu) Then
                            lentCons.LEIT9 = Arredondar(IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu), 0)
                        Else
                            lentCons.LEIT9 = IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu)
                        End If
                        lentCons.MESANO9 = IIf(IIf(String.IsNullOrEmpty(lstrCancelada_MesAno), String.Empty, lstrCancelada_MesAno) <> String.Empty, lstrCancelada_MesAno, lstrMesAno)
                        lentCons.CONSUMO9 = ldbl_MEDIACONSQTDEdevolvido
                        lentCons.DATAPAG9 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        lentCons.VALOR9 = ldblValor
                        lentCons.OCORRENCIA9 = CInt(Strings.Right(lstrRetorno, 2))
                        lentCons.MEDIA9 = CDbl(ldblMedia)
                    ElseIf lintNFItem = 10 Then
                        ' Slot 10 receives the second returned row, so it holds data whenever two
                        ' or more bills were returned.
                        lentCons.DIAS10 = lintQtdeDias
                        If IsNumeric(lstrLeitAtu) Then
                            lentCons.LEIT10 = Arredondar(IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu), 0)
                        Else
                            lentCons.LEIT10 = IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu)
                        End If
                        lentCons.MESANO10 = IIf(IIf(String.IsNullOrEmpty(lstrCancelada_MesAno), String.Empty, lstrCancelada_MesAno) <> String.Empty, lstrCancelada_MesAno, lstrMesAno)
                        lentCons.CONSUMO10 = ldbl_MEDIACONSQTDEdevolvido
                        lentCons.DATAPAG10 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        lentCons.VALOR10 = ldblValor
                        lentCons.OCORRENCIA10 = CInt(Strings.Right(lstrRetorno, 2))
                        lentCons.MEDIA10 = CDbl(ldblMedia)
                    ElseIf lintNFItem = 11 Then
                        ' Slot 11 receives the first returned row. It is filled whenever any row
                        ' exists, which is why none of the blanking branches above touches it.
                        lentCons.DIAS11 = lintQtdeDias
                        If IsNumeric(lstrLeitAtu) Then
                            lentCons.LEIT11 = Arredondar(IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu), 0)
                        Else
                            lentCons.LEIT11 = IIf(String.IsNullOrEmpty(lstrLeitAtu), String.Empty, lstrLeitAtu)
                        End If
                        lentCons.MESANO11 = IIf(IIf(String.IsNullOrEmpty(lstrCancelada_MesAno), String.Empty, lstrCancelada_MesAno) <> String.Empty, lstrCancelada_MesAno, lstrMesAno)
                        lentCons.CONSUMO11 = ldbl_MEDIACONSQTDEdevolvido
                        lentCons.DATAPAG11 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        lentCons.VALOR11 = ldblValor
                        lentCons.OCORRENCIA11 = CInt(Strings.Right(lstrRetorno, 2))
                        lentCons.MEDIA11 = CDbl(ldblMedia)
                    End If
                Next lentNf
                ' lInsert runs once, after every returned bill has been placed, so the saved
                ' record holds all twelve slots together. An exception anywhere after lDelete
                ' skips this call and the COMMIT, and the Catch restores the record removed at the
                ' start. When Select_7 returns no rows, the Count check skips this call, and the
                ' account is left with no consumption record at all.
                lInsert(lentCons)
            End If
            ' The COMMIT runs both after lInsert and when Select_7 returned nothing. In the second
            ' case it commits the delete alone.
            objExecABD.QUERY_NAME = "COMMIT"
            repExecABD.Execute(objExecABD)
        Catch ex As Exception
            ' Undoes everything since START TRANSACTION, including the delete. This covers
            ' failures in Select_7, in the per-row conversions and in lInsert.
            objExecABD.QUERY_NAME = "ROLLBACK"
            repExecABD.Execute(objExecABD)
            ' The error is reported with Err.Description and the routine name, then swallowed. The
            ' caller continues as if the call had returned normally, with the account's earlier
            ' record restored by the rollback.
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: RefazConsumos" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
