' Rebuilds the stored bill history of one consumer unit inside the frmExportaNF3E form.
' RefazConsumos reads the unit's bills through repositorioNf.Select_7 and first blanks the
' numbered slots the rows cannot reach. It then walks the rows, counting a slot index down from
' 11, and writes each bill into one slot of a single entidadeConsumos. A slot holds the days
' between readings, a reading value and a quantity looked up by code in the bill's ITENSSERV text
' through BuscaVlrItem, and the month-year, payment date and total value. It also holds two values
' derived from a second code in that text. The assembled entity is written by calling lDelete on
' the unit's key and then lInsert, and that order matters because both use the same key fields.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.Desktop.frmExportaNF
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Security.Cryptography
Imports System.Security.AccessControl
Imports System.Net.NetworkInformation
Imports System.Diagnostics.Eventing
Imports DALMERA.FuncoesGlobais
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports AxMSFlexGridLib
Imports Newtonsoft.Json
Imports dalmera.SuiteClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports dalmera.Facade
Imports dalmera.Util
Imports dalmera.ENTIDADE.entidadeConfiguracaoNF3E
Imports dalmera.ENTIDADE.Suite
Imports Microsoft.VisualBasic.Compatibility.VB6


Partial Public Class frmExportaNF3E
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the bill history of one consumer unit. It reads the unit's bills through
    ''' Select_7, then deletes the stored record and inserts one record whose slots 0 to 11 hold
    ''' one bill each. Errors are shown in a message box and not rethrown, so the caller cannot tell a failed
    ''' rebuild from a successful one.
    ''' </summary>
    Private Sub RefazConsumos(alngConsId As Integer, alngUnidId As Integer, astrZona As String, astrLivro As String, astrConta As String, astrMesAno As String)

        ' An exception while the slots are filled reaches the Catch before lDelete, so the old
        ' record stays.
        Try
            ' Declared as String, not as a number. The BuscaVlrItem result stays text, so the
            ' IsNumeric test in each slot branch can decide whether it is rounded through
            ' Arredondar or stored unchanged. Assigning 0 on the no-items paths stores the text
            ' "0", which passes that test.
            Dim llngLeit As String
            ' Holds the 10-character key cut from ITENSSERV at the first "90410000". Its last two
            ' characters become the slot's OCORRENCIA, and the whole key is what BuscaVlrItem
            ' searches for to fill MEDIA. Without the code it holds the text "0".
            Dim lstrMesAnoItem As String
            ' Quantity written to the CONSUMO slot. It has already been passed through Arredondar
            ' with 0 before any slot branch sees it, and it is 0 when ITENSSERV is empty.
            Dim llngQtdeUC As Double
            ' Value looked up under the 10-character key and written to the MEDIA slot. It is 0
            ' when ITENSSERV is empty or has no "90410000" code.
            Dim lvlrBandeira As Double
            ' Day count from the previous reading date to the current one. DateDiff returns a
            ' Long, which is narrowed into this Integer.
            Dim llngDias As Integer

            ' One entity collects all twelve slots across the loop and is written once at the end.
            ' For any row count of one or more, each slot from 0 to 11 ends up assigned, either by
            ' a blanking branch or by a row.
            Dim ldtbConsumo As New entidadeConsumos
            ' Query filter for Select_7. Unlike the delete key, it also carries CONS_ID and
            ' MESANO.
            Dim lentNF As New entidadeNf
            ' Used only for the Select_7 read. The delete and the insert go through the form's own
            ' lDelete and lInsert.
            Dim lrepNF As New repositorioNf
            ' Typed Object, so Count and the For Each below are resolved at run time against
            ' whatever Select_7 returns.
            Dim ldtbResultado As Object

            ' Per-row working values. Each one is reassigned on every iteration before it is used,
            ' so nothing from one bill carries into the next.
            Dim ldtDataLeit As Date
            Dim ldtDataLeitAnt As Date
            Dim lstrMesAno As String
            Dim lstrCancMesAno As String
            Dim ldtDataPag As Date
            Dim llngValorTotal As Double
            ' Text form of the payment date, set on both branches of the date test inside the loop
            ' and never left from an earlier row.
            Dim lstrDataPag As String
            Dim lstrItensServ As String
            ' Countdown that chooses the slot for each row. A Short is enough because it starts at
            ' 12 and only moves down by one per row.
            Dim lnumItensServ As Short

            ' IIf turns a Nothing or empty argument into String.Empty, so these key fields are
            ' never Nothing. The same normalisation is repeated for lentNF and inside the loop, so
            ' every copy of the key compares equal.
            ldtbConsumo.ZONA = IIf(String.IsNullOrEmpty(astrZona), String.Empty, astrZona)
            ldtbConsumo.LIVRO = IIf(String.IsNullOrEmpty(astrLivro), String.Empty, astrLivro)
            ldtbConsumo.CONTA = IIf(String.IsNullOrEmpty(astrConta), String.Empty, astrConta)
            ldtbConsumo.UNID_ID = alngUnidId

            ' The delete key is ZONA, LIVRO, CONTA and UNID_ID only. It is kept on a separate
            ' entity, so the CONS_ID and slots set in the loop do not reach it.
            Dim ldtbExcluir As New entidadeConsumos With {.ZONA = ldtbConsumo.ZONA, .LIVRO = ldtbConsumo.LIVRO, .CONTA = ldtbConsumo.CONTA, .UNID_ID = ldtbConsumo.UNID_ID}

            ' The counter is decremented before each row is placed. The first row in Select_7's
            ' order goes to slot 11, the second to slot 10, and the twelfth to slot 0. From the
            ' thirteenth row on the counter is negative and matches no slot branch, so those rows
            ' are read but not stored.
            lnumItensServ = 12

            lentNF.ZONA = IIf(String.IsNullOrEmpty(astrZona), String.Empty, astrZona)
            lentNF.LIVRO = IIf(String.IsNullOrEmpty(astrLivro), String.Empty, astrLivro)
            lentNF.CONTA = IIf(String.IsNullOrEmpty(astrConta), String.Empty, astrConta)
            lentNF.CONS_ID = alngConsId
            lentNF.UNID_ID = alngUnidId
            ' astrMesAno reaches only this filter. Neither the delete key nor the inserted record
            ' uses it.
            lentNF.MESANO = IIf(String.IsNullOrEmpty(astrMesAno), String.Empty, astrMesAno)

            ' Rows come back in whatever order Select_7 produces. That order alone decides which
            ' bill lands in which slot, so reordering the query shifts the whole history.
            ldtbResultado = lrepNF.Select_7(lentNF)
            ' With zero rows, the blanking and lInsert are skipped, only the delete in the Else
            ' below runs, and the unit is left with no history record.
            If ldtbResultado.Count <> 0 Then
                 ' Each branch resets exactly the slots the loop will not reach. With k rows the
                 ' loop fills slots 12-k to 11, so slots 0 to 11-k are reset here. With one row,
                 ' slots 0 to 10 are reset and slot 11 gets the bill. Twelve or more rows match no
                 ' branch, because the loop itself reaches every slot.
                 If ldtbResultado.Count = 1 Then
                    '--------------------------
                    ' SOMENTE 1 NF
                    '--------------------------
                    ldtbConsumo.DIAS0 = 0
                    ldtbConsumo.LEIT0 = 0
                    ' Text fields are blanked with a single space, not an empty string. Numeric
                    ' fields get 0.
                    ldtbConsumo.MESANO0 = " "
                    ldtbConsumo.CONSUMO0 = 0
                    ' "01/01/0001" reads the same in day-first and month-first cultures, so the
                    ' parse yields the first day of year 1 (DateTime.MinValue) on any machine.
                    ldtbConsumo.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR0 = 0
                    ldtbConsumo.OCORRENCIA0 = " "
                    ldtbConsumo.MEDIA0 = " "

                    ldtbConsumo.DIAS1 = 0
                    ldtbConsumo.LEIT1 = 0
                    ldtbConsumo.MESANO1 = " "
                    ldtbConsumo.CONSUMO1 = 0
                    ldtbConsumo.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR1 = 0
                    ldtbConsumo.OCORRENCIA1 = " "
                    ldtbConsumo.MEDIA1 = " "

                    ldtbConsumo.DIAS2 = 0
                    ldtbConsumo.LEIT2 = 0
                    ldtbConsumo.MESANO2 = " "
                    ldtbConsumo.CONSUMO2 = 0
                    ldtbConsumo.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR2 = 0
                    ldtbConsumo.OCORRENCIA2 = " "
                    ldtbConsumo.MEDIA2 = " "

                    ldtbConsumo.DIAS3 = 0
                    ldtbConsumo.LEIT3 = 0
                    ldtbConsumo.MESANO3 = " "
                    ldtbConsumo.CONSUMO3 = 0
                    ldtbConsumo.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR3 = 0
                    ldtbConsumo.OCORRENCIA3 = " "
                    ldtbConsumo.MEDIA3 = " "

                    ldtbConsumo.DIAS4 = 0
                    ldtbConsumo.LEIT4 = 0
                    ldtbConsumo.MESANO4 = " "
                    ldtbConsumo.CONSUMO4 = 0
                    ldtbConsumo.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR4 = 0
                    ldtbConsumo.OCORRENCIA4 = " "
                    ldtbConsumo.MEDIA4 = " "

                    ldtbConsumo.DIAS5 = 0
                    ldtbConsumo.LEIT5 = 0
                    ldtbConsumo.MESANO5 = " "
                    ldtbConsumo.CONSUMO5 = 0
                    ldtbConsumo.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR5 = 0
                    ldtbConsumo.OCORRENCIA5 = " "
                    ldtbConsumo.MEDIA5 = " "

                    ldtbConsumo.DIAS6 = 0
                    ldtbConsumo.LEIT6 = 0
                    ldtbConsumo.MESANO6 = " "
                    ldtbConsumo.CONSUMO6 = 0
                    ldtbConsumo.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR6 = 0
                    ldtbConsumo.OCORRENCIA6 = " "
                    ldtbConsumo.MEDIA6 = " "

                    ldtbConsumo.DIAS7 = 0
                    ldtbConsumo.LEIT7 = 0
                    ldtbConsumo.MESANO7 = " "
                    ldtbConsumo.CONSUMO7 = 0
                    ldtbConsumo.DATAPAG7 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR7 = 0
                    ldtbConsumo.OCORRENCIA7 = " "
                    ldtbConsumo.MEDIA7 = " "

                    ldtbConsumo.DIAS8 = 0
                    ldtbConsumo.LEIT8 = 0
                    ldtbConsumo.MESANO8 = " "
                    ldtbConsumo.CONSUMO8 = 0
                    ldtbConsumo.DATAPAG8 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR8 = 0
                    ldtbConsumo.OCORRENCIA8 = " "
                    ldtbConsumo.MEDIA8 = " "

                    ldtbConsumo.DIAS9 = 0
                    ldtbConsumo.LEIT9 = 0
                    ldtbConsumo.MESANO9 = " "
                    ldtbConsumo.CONSUMO9 = 0
                    ldtbConsumo.DATAPAG9 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR9 = 0
                    ldtbConsumo.OCORRENCIA9 = " "
                    ldtbConsumo.MEDIA9 = " "

                    ldtbConsumo.DIAS10 = 0
                    ldtbConsumo.LEIT10 = 0
                    ldtbConsumo.MESANO10 = " "
                    ldtbConsumo.CONSUMO10 = 0
                    ldtbConsumo.DATAPAG10 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR10 = 0
                    ldtbConsumo.OCORRENCIA10 = " "
                    ldtbConsumo.MEDIA10 = " "

                ElseIf ldtbResultado.Count = 2 Then
                    '--------------------------
                    ' SOMENTE 2 NF
                    '--------------------------
                    ldtbConsumo.DIAS0 = 0
                    ' With two rows the loop fills slots 11 and 10, so slots 0 to 9 are reset
                    ' here.
                    ldtbConsumo.LEIT0 = 0
                    ldtbConsumo.MESANO0 = " "
                    ldtbConsumo.CONSUMO0 = 0
                    ldtbConsumo.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR0 = 0
                    ldtbConsumo.OCORRENCIA0 = " "
                    ldtbConsumo.MEDIA0 = " "

                    ldtbConsumo.DIAS1 = 0
                    ldtbConsumo.LEIT1 = 0
                    ldtbConsumo.MESANO1 = " "
                    ldtbConsumo.CONSUMO1 = 0
                    ldtbConsumo.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR1 = 0
                    ldtbConsumo.OCORRENCIA1 = " "
                    ldtbConsumo.MEDIA1 = " "

                    ldtbConsumo.DIAS2 = 0
                    ldtbConsumo.LEIT2 = 0
                    ldtbConsumo.MESANO2 = " "
                    ldtbConsumo.CONSUMO2 = 0
                    ldtbConsumo.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR2 = 0
                    ldtbConsumo.OCORRENCIA2 = " "
                    ldtbConsumo.MEDIA2 = " "

                    ldtbConsumo.DIAS3 = 0
                    ldtbConsumo.LEIT3 = 0
                    ldtbConsumo.MESANO3 = " "
                    ldtbConsumo.CONSUMO3 = 0
                    ldtbConsumo.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR3 = 0
                    ldtbConsumo.OCORRENCIA3 = " "
                    ldtbConsumo.MEDIA3 = " "

                    ldtbConsumo.DIAS4 = 0
                    ldtbConsumo.LEIT4 = 0
                    ldtbConsumo.MESANO4 = " "
                    ldtbConsumo.CONSUMO4 = 0
                    ldtbConsumo.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR4 = 0
                    ldtbConsumo.OCORRENCIA4 = " "
                    ldtbConsumo.MEDIA4 = " "

                    ldtbConsumo.DIAS5 = 0
                    ldtbConsumo.LEIT5 = 0
                    ldtbConsumo.MESANO5 = " "
                    ldtbConsumo.CONSUMO5 = 0
                    ldtbConsumo.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR5 = 0
                    ldtbConsumo.OCORRENCIA5 = " "
                    ldtbConsumo.MEDIA5 = " "

                    ldtbConsumo.DIAS6 = 0
                    ldtbConsumo.LEIT6 = 0
                    ldtbConsumo.MESANO6 = " "
                    ldtbConsumo.CONSUMO6 = 0
                    ldtbConsumo.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR6 = 0
                    ldtbConsumo.OCORRENCIA6 = " "
                    ldtbConsumo.MEDIA6 = " "

                    ldtbConsumo.DIAS7 = 0
                    ldtbConsumo.LEIT7 = 0
                    ldtbConsumo.MESANO7 = " "
                    ldtbConsumo.CONSUMO7 = 0
                    ldtbConsumo.DATAPAG7 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR7 = 0
                    ldtbConsumo.OCORRENCIA7 = " "
                    ldtbConsumo.MEDIA7 = " "

                    ldtbConsumo.DIAS8 = 0
                    ldtbConsumo.LEIT8 = 0
                    ldtbConsumo.MESANO8 = " "
                    ldtbConsumo.CONSUMO8 = 0
                    ldtbConsumo.DATAPAG8 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR8 = 0
                    ldtbConsumo.OCORRENCIA8 = " "
                    ldtbConsumo.MEDIA8 = " "

                    ldtbConsumo.DIAS9 = 0
                    ldtbConsumo.LEIT9 = 0
                    ldtbConsumo.MESANO9 = " "
                    ldtbConsumo.CONSUMO9 = 0
                    ldtbConsumo.DATAPAG9 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR9 = 0
                    ldtbConsumo.OCORRENCIA9 = " "
                    ldtbConsumo.MEDIA9 = " "

                ElseIf ldtbResultado.Count = 3 Then
                    '--------------------------
                    ' SOMENTE 3 NF
                    '--------------------------
                    ldtbConsumo.DIAS0 = 0
                    ' With three rows the loop fills slots 11 down to 9, leaving slots 0 to 8 for
                    ' this reset.
                    ldtbConsumo.LEIT0 = 0
                    ldtbConsumo.MESANO0 = " "
                    ldtbConsumo.CONSUMO0 = 0
                    ldtbConsumo.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR0 = 0
                    ldtbConsumo.OCORRENCIA0 = " "
                    ldtbConsumo.MEDIA0 = " "

                    ldtbConsumo.DIAS1 = 0
                    ldtbConsumo.LEIT1 = 0
                    ldtbConsumo.MESANO1 = " "
                    ldtbConsumo.CONSUMO1 = 0
                    ldtbConsumo.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR1 = 0
                    ldtbConsumo.OCORRENCIA1 = " "
                    ldtbConsumo.MEDIA1 = " "

                    ldtbConsumo.DIAS2 = 0
                    ldtbConsumo.LEIT2 = 0
                    ldtbConsumo.MESANO2 = " "
                    ldtbConsumo.CONSUMO2 = 0
                    ldtbConsumo.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR2 = 0
                    ldtbConsumo.OCORRENCIA2 = " "
                    ldtbConsumo.MEDIA2 = " "

                    ldtbConsumo.DIAS3 = 0
                    ldtbConsumo.LEIT3 = 0
                    ldtbConsumo.MESANO3 = " "
                    ldtbConsumo.CONSUMO3 = 0
                    ldtbConsumo.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR3 = 0
                    ldtbConsumo.OCORRENCIA3 = " "
                    ldtbConsumo.MEDIA3 = " "

                    ldtbConsumo.DIAS4 = 0
                    ldtbConsumo.LEIT4 = 0
                    ldtbConsumo.MESANO4 = " "
                    ldtbConsumo.CONSUMO4 = 0
                    ldtbConsumo.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR4 = 0
                    ldtbConsumo.OCORRENCIA4 = " "
                    ldtbConsumo.MEDIA4 = " "

                    ldtbConsumo.DIAS5 = 0
                    ldtbConsumo.LEIT5 = 0
                    ldtbConsumo.MESANO5 = " "
                    ldtbConsumo.CONSUMO5 = 0
                    ldtbConsumo.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR5 = 0
                    ldtbConsumo.OCORRENCIA5 = " "
                    ldtbConsumo.MEDIA5 = " "

                    ldtbConsumo.DIAS6 = 0
                    ldtbConsumo.LEIT6 = 0
                    ldtbConsumo.MESANO6 = " "
                    ldtbConsumo.CONSUMO6 = 0
                    ldtbConsumo.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR6 = 0
                    ldtbConsumo.OCORRENCIA6 = " "
                    ldtbConsumo.MEDIA6 = " "

                    ldtbConsumo.DIAS7 = 0
                    ldtbConsumo.LEIT7 = 0
                    ldtbConsumo.MESANO7 = " "
                    ldtbConsumo.CONSUMO7 = 0
                    ldtbConsumo.DATAPAG7 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR7 = 0
                    ldtbConsumo.OCORRENCIA7 = " "
                    ldtbConsumo.MEDIA7 = " "

                    ldtbConsumo.DIAS8 = 0
                    ldtbConsumo.LEIT8 = 0
                    ldtbConsumo.MESANO8 = " "
                    ldtbConsumo.CONSUMO8 = 0
                    ldtbConsumo.DATAPAG8 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR8 = 0
                    ldtbConsumo.OCORRENCIA8 = " "
                    ldtbConsumo.MEDIA8 = " "

                ElseIf ldtbResultado.Count = 4 Then
                    '--------------------------
                    ' SOMENTE 4 NF
                    '--------------------------
                    ldtbConsumo.DIAS0 = 0
                    ' With four rows the loop fills slots 11 down to 8, and slots 0 to 7 are
                    ' reset.
                    ldtbConsumo.LEIT0 = 0
                    ldtbConsumo.MESANO0 = " "
                    ldtbConsumo.CONSUMO0 = 0
                    ldtbConsumo.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR0 = 0
                    ldtbConsumo.OCORRENCIA0 = " "
                    ldtbConsumo.MEDIA0 = " "

                    ldtbConsumo.DIAS1 = 0
                    ldtbConsumo.LEIT1 = 0
                    ldtbConsumo.MESANO1 = " "
                    ldtbConsumo.CONSUMO1 = 0
                    ldtbConsumo.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR1 = 0
                    ldtbConsumo.OCORRENCIA1 = " "
                    ldtbConsumo.MEDIA1 = " "

                    ldtbConsumo.DIAS2 = 0
                    ldtbConsumo.LEIT2 = 0
                    ldtbConsumo.MESANO2 = " "
                    ldtbConsumo.CONSUMO2 = 0
                    ldtbConsumo.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR2 = 0
                    ldtbConsumo.OCORRENCIA2 = " "
                    ldtbConsumo.MEDIA2 = " "

                    ldtbConsumo.DIAS3 = 0
                    ldtbConsumo.LEIT3 = 0
                    ldtbConsumo.MESANO3 = " "
                    ldtbConsumo.CONSUMO3 = 0
                    ldtbConsumo.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR3 = 0
                    ldtbConsumo.OCORRENCIA3 = " "
                    ldtbConsumo.MEDIA3 = " "

                    ldtbConsumo.DIAS4 = 0
                    ldtbConsumo.LEIT4 = 0
                    ldtbConsumo.MESANO4 = " "
                    ldtbConsumo.CONSUMO4 = 0
                    ldtbConsumo.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR4 = 0
                    ldtbConsumo.OCORRENCIA4 = " "
                    ldtbConsumo.MEDIA4 = " "

                    ldtbConsumo.DIAS5 = 0
                    ldtbConsumo.LEIT5 = 0
                    ldtbConsumo.MESANO5 = " "
                    ldtbConsumo.CONSUMO5 = 0
                    ldtbConsumo.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR5 = 0
                    ldtbConsumo.OCORRENCIA5 = " "
                    ldtbConsumo.MEDIA5 = " "

                    ldtbConsumo.DIAS6 = 0
                    ldtbConsumo.LEIT6 = 0
                    ldtbConsumo.MESANO6 = " "
                    ldtbConsumo.CONSUMO6 = 0
                    ldtbConsumo.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR6 = 0
                    ldtbConsumo.OCORRENCIA6 = " "
                    ldtbConsumo.MEDIA6 = " "

                    ldtbConsumo.DIAS7 = 0
                    ldtbConsumo.LEIT7 = 0
                    ldtbConsumo.MESANO7 = " "
                    ldtbConsumo.CONSUMO7 = 0
                    ldtbConsumo.DATAPAG7 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR7 = 0
                    ldtbConsumo.OCORRENCIA7 = " "
                    ldtbConsumo.MEDIA7 = " "

                ElseIf ldtbResultado.Count = 5 Then
                    '--------------------------
                    ' SOMENTE 5 NF
                    '--------------------------
                    ldtbConsumo.DIAS0 = 0
                    ' With five rows the loop fills slots 11 down to 7, and slots 0 to 6 are
                    ' reset.
                    ldtbConsumo.LEIT0 = 0
                    ldtbConsumo.MESANO0 = " "
                    ldtbConsumo.CONSUMO0 = 0
                    ldtbConsumo.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR0 = 0
                    ldtbConsumo.OCORRENCIA0 = " "
                    ldtbConsumo.MEDIA0 = " "

                    ldtbConsumo.DIAS1 = 0
                    ldtbConsumo.LEIT1 = 0
                    ldtbConsumo.MESANO1 = " "
                    ldtbConsumo.CONSUMO1 = 0
                    ldtbConsumo.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR1 = 0
                    ldtbConsumo.OCORRENCIA1 = " "
                    ldtbConsumo.MEDIA1 = " "

                    ldtbConsumo.DIAS2 = 0
                    ldtbConsumo.LEIT2 = 0
                    ldtbConsumo.MESANO2 = " "
                    ldtbConsumo.CONSUMO2 = 0
                    ldtbConsumo.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR2 = 0
                    ldtbConsumo.OCORRENCIA2 = " "
                    ldtbConsumo.MEDIA2 = " "

                    ldtbConsumo.DIAS3 = 0
                    ldtbConsumo.LEIT3 = 0
                    ldtbConsumo.MESANO3 = " "
                    ldtbConsumo.CONSUMO3 = 0
                    ldtbConsumo.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR3 = 0
                    ldtbConsumo.OCORRENCIA3 = " "
                    ldtbConsumo.MEDIA3 = " "

                    ldtbConsumo.DIAS4 = 0
                    ldtbConsumo.LEIT4 = 0
                    ldtbConsumo.MESANO4 = " "
                    ldtbConsumo.CONSUMO4 = 0
                    ldtbConsumo.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR4 = 0
                    ldtbConsumo.OCORRENCIA4 = " "
                    ldtbConsumo.MEDIA4 = " "

                    ldtbConsumo.DIAS5 = 0
                    ldtbConsumo.LEIT5 = 0
                    ldtbConsumo.MESANO5 = " "
                    ldtbConsumo.CONSUMO5 = 0
                    ldtbConsumo.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR5 = 0
                    ldtbConsumo.OCORRENCIA5 = " "
                    ldtbConsumo.MEDIA5 = " "

                    ldtbConsumo.DIAS6 = 0
                    ldtbConsumo.LEIT6 = 0
                    ldtbConsumo.MESANO6 = " "
                    ldtbConsumo.CONSUMO6 = 0
                    ldtbConsumo.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR6 = 0
                    ldtbConsumo.OCORRENCIA6 = " "
                    ldtbConsumo.MEDIA6 = " "

                ElseIf ldtbResultado.Count = 6 Then
                    '--------------------------
                    ' SOMENTE 6 NF
                    '--------------------------
                    ldtbConsumo.DIAS0 = 0
                    ' With six rows the loop fills slots 11 down to 6, and slots 0 to 5 are reset.
                    ldtbConsumo.LEIT0 = 0
                    ldtbConsumo.MESANO0 = " "
                    ldtbConsumo.CONSUMO0 = 0
                    ldtbConsumo.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR0 = 0
                    ldtbConsumo.OCORRENCIA0 = " "
                    ldtbConsumo.MEDIA0 = " "

                    ldtbConsumo.DIAS1 = 0
                    ldtbConsumo.LEIT1 = 0
                    ldtbConsumo.MESANO1 = " "
                    ldtbConsumo.CONSUMO1 = 0
                    ldtbConsumo.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR1 = 0
                    ldtbConsumo.OCORRENCIA1 = " "
                    ldtbConsumo.MEDIA1 = " "

                    ldtbConsumo.DIAS2 = 0
                    ldtbConsumo.LEIT2 = 0
                    ldtbConsumo.MESANO2 = " "
                    ldtbConsumo.CONSUMO2 = 0
                    ldtbConsumo.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR2 = 0
                    ldtbConsumo.OCORRENCIA2 = " "
                    ldtbConsumo.MEDIA2 = " "

                    ldtbConsumo.DIAS3 = 0
                    ldtbConsumo.LEIT3 = 0
                    ldtbConsumo.MESANO3 = " "
                    ldtbConsumo.CONSUMO3 = 0
                    ldtbConsumo.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR3 = 0
                    ldtbConsumo.OCORRENCIA3 = " "
                    ldtbConsumo.MEDIA3 = " "

                    ldtbConsumo.DIAS4 = 0
                    ldtbConsumo.LEIT4 = 0
                    ldtbConsumo.MESANO4 = " "
                    ldtbConsumo.CONSUMO4 = 0
                    ldtbConsumo.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR4 = 0
                    ldtbConsumo.OCORRENCIA4 = " "
                    ldtbConsumo.MEDIA4 = " "

                    ldtbConsumo.DIAS5 = 0
                    ldtbConsumo.LEIT5 = 0
                    ldtbConsumo.MESANO5 = " "
                    ldtbConsumo.CONSUMO5 = 0
                    ldtbConsumo.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR5 = 0
                    ldtbConsumo.OCORRENCIA5 = " "
                    ldtbConsumo.MEDIA5 = " "

                ElseIf ldtbResultado.Count = 7 Then
                    '--------------------------
                    ' SOMENTE 7 NF
                    '--------------------------
                    ldtbConsumo.DIAS0 = 0
                    ' With seven rows the loop fills slots 11 down to 5, and slots 0 to 4 are
                    ' reset.
                    ldtbConsumo.LEIT0 = 0
                    ldtbConsumo.MESANO0 = " "
                    ldtbConsumo.CONSUMO0 = 0
                    ldtbConsumo.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR0 = 0
                    ldtbConsumo.OCORRENCIA0 = " "
                    ldtbConsumo.MEDIA0 = " "

                    ldtbConsumo.DIAS1 = 0
                    ldtbConsumo.LEIT1 = 0
                    ldtbConsumo.MESANO1 = " "
                    ldtbConsumo.CONSUMO1 = 0
                    ldtbConsumo.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR1 = 0
                    ldtbConsumo.OCORRENCIA1 = " "
                    ldtbConsumo.MEDIA1 = " "

                    ldtbConsumo.DIAS2 = 0
                    ldtbConsumo.LEIT2 = 0
                    ldtbConsumo.MESANO2 = " "
                    ldtbConsumo.CONSUMO2 = 0
                    ldtbConsumo.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR2 = 0
                    ldtbConsumo.OCORRENCIA2 = " "
                    ldtbConsumo.MEDIA2 = " "

                    ldtbConsumo.DIAS3 = 0
                    ldtbConsumo.LEIT3 = 0
                    ldtbConsumo.MESANO3 = " "
                    ldtbConsumo.CONSUMO3 = 0
                    ldtbConsumo.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR3 = 0
                    ldtbConsumo.OCORRENCIA3 = " "
                    ldtbConsumo.MEDIA3 = " "

                    ldtbConsumo.DIAS4 = 0
                    ldtbConsumo.LEIT4 = 0
                    ldtbConsumo.MESANO4 = " "
                    ldtbConsumo.CONSUMO4 = 0
                    ldtbConsumo.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR4 = 0
                    ldtbConsumo.OCORRENCIA4 = " "
                    ldtbConsumo.MEDIA4 = " "


                ElseIf ldtbResultado.Count = 8 Then
                    '--------------------------
                    ' SOMENTE 8 NF
                    '--------------------------
                    ldtbConsumo.DIAS0 = 0
                    ' With eight rows the loop fills slots 11 down to 4, and slots 0 to 3 are
                    ' reset.
                    ldtbConsumo.LEIT0 = 0
                    ldtbConsumo.MESANO0 = " "
                    ldtbConsumo.CONSUMO0 = 0
                    ldtbConsumo.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR0 = 0
                    ldtbConsumo.OCORRENCIA0 = " "
                    ldtbConsumo.MEDIA0 = " "

                    ldtbConsumo.DIAS1 = 0
                    ldtbConsumo.LEIT1 = 0
                    ldtbConsumo.MESANO1 = " "
                    ldtbConsumo.CONSUMO1 = 0
                    ldtbConsumo.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR1 = 0
                    ldtbConsumo.OCORRENCIA1 = " "
                    ldtbConsumo.MEDIA1 = " "

                    ldtbConsumo.DIAS2 = 0
                    ldtbConsumo.LEIT2 = 0
                    ldtbConsumo.MESANO2 = " "
                    ldtbConsumo.CONSUMO2 = 0
                    ldtbConsumo.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR2 = 0
                    ldtbConsumo.OCORRENCIA2 = " "
                    ldtbConsumo.MEDIA2 = " "

                    ldtbConsumo.DIAS3 = 0
                    ldtbConsumo.LEIT3 = 0
                    ldtbConsumo.MESANO3 = " "
                    ldtbConsumo.CONSUMO3 = 0
                    ldtbConsumo.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR3 = 0
                    ldtbConsumo.OCORRENCIA3 = " "
                    ldtbConsumo.MEDIA3 = " "


                ElseIf ldtbResultado.Count = 9 Then
                    '--------------------------
                    ' SOMENTE 9 NF
                    '--------------------------
                    ldtbConsumo.DIAS0 = 0
                    ' With nine rows the loop fills slots 11 down to 3, and slots 0 to 2 are
                    ' reset.
                    ldtbConsumo.LEIT0 = 0
                    ldtbConsumo.MESANO0 = " "
                    ldtbConsumo.CONSUMO0 = 0
                    ldtbConsumo.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR0 = 0
                    ldtbConsumo.OCORRENCIA0 = " "
                    ldtbConsumo.MEDIA0 = " "

                    ldtbConsumo.DIAS1 = 0
                    ldtbConsumo.LEIT1 = 0
                    ldtbConsumo.MESANO1 = " "
                    ldtbConsumo.CONSUMO1 = 0
                    ldtbConsumo.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR1 = 0
                    ldtbConsumo.OCORRENCIA1 = " "
                    ldtbConsumo.MEDIA1 = " "

                    ldtbConsumo.DIAS2 = 0
                    ldtbConsumo.LEIT2 = 0
                    ldtbConsumo.MESANO2 = " "
                    ldtbConsumo.CONSUMO2 = 0
                    ldtbConsumo.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR2 = 0
                    ldtbConsumo.OCORRENCIA2 = " "
                    ldtbConsumo.MEDIA2 = " "

                ElseIf ldtbResultado.Count = 10 Then
                    '--------------------------
                    ' SOMENTE 10 NF
                    '--------------------------
                    ldtbConsumo.DIAS0 = 0
                    ' With ten rows the loop fills slots 11 down to 2, so only slots 0 and 1 are
                    ' reset.
                    ldtbConsumo.LEIT0 = 0
                    ldtbConsumo.MESANO0 = " "
                    ldtbConsumo.CONSUMO0 = 0
                    ldtbConsumo.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR0 = 0
                    ldtbConsumo.OCORRENCIA0 = " "
                    ldtbConsumo.MEDIA0 = " "

                    ldtbConsumo.DIAS1 = 0
                    ldtbConsumo.LEIT1 = 0
                    ldtbConsumo.MESANO1 = " "
                    ldtbConsumo.CONSUMO1 = 0
                    ldtbConsumo.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR1 = 0
                    ldtbConsumo.OCORRENCIA1 = " "
                    ldtbConsumo.MEDIA1 = " "

                ElseIf ldtbResultado.Count = 11 Then
                    '--------------------------
                    ' SOMENTE 11 NF
                    '--------------------------
                    ldtbConsumo.DIAS0 = 0
                    ' With eleven rows the loop fills slots 11 down to 1, so slot 0 is the only
                    ' one reset.
                    ldtbConsumo.LEIT0 = 0
                    ldtbConsumo.MESANO0 = " "
                    ldtbConsumo.CONSUMO0 = 0
                    ldtbConsumo.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    ldtbConsumo.VALOR0 = 0
                    ldtbConsumo.OCORRENCIA0 = " "
                    ldtbConsumo.MEDIA0 = " "
                End If

                ' The loop variable is typed entidadeNf. An item of another type throws on
                ' conversion and goes to the Catch before lDelete, leaving the stored record
                ' untouched.
                For Each lEntNFItem As entidadeNf In ldtbResultado
                    ' Decrementing first turns the starting value of 12 into slot indexes 11 down
                    ' to 0 for the first twelve rows.
                    lnumItensServ = lnumItensServ - 1

                    ' A DBNull reading date becomes 1900-01-01. IIf evaluates both of its
                    ' arguments, so the property is read even when the fallback is chosen.
                    ldtDataLeit = IIf(IsDBNull(lEntNFItem.DATALEIT), "1900-01-01", lEntNFItem.DATALEIT)
                    ldtDataLeitAnt = IIf(IsDBNull(lEntNFItem.DATALEITANT), "1900-01-01", lEntNFItem.DATALEITANT)

                    ' A previous reading 30 days before the current one gives 30. With both dates
                    ' null, both become 1900-01-01 and the result is 0. With only the current date
                    ' null, the result is negative.
                    llngDias = DateDiff(DateInterval.Day, ldtDataLeitAnt, ldtDataLeit)

                    ' The bill's month-year, empty when DBNull. The slot uses it only when the
                    ' cancelled month-year below is blank.
                    lstrMesAno = IIf(IsDBNull(lEntNFItem.MESANO), String.Empty, lEntNFItem.MESANO)
                    ' Trimmed so that a value made only of spaces counts as empty and falls back
                    ' to MESANO in the slot assignment.
                    lstrCancMesAno = Trim(IIf(IsDBNull(lEntNFItem.CANCELADA_MESANO), String.Empty, lEntNFItem.CANCELADA_MESANO))
                    ' A DBNull payment date becomes 1900-01-01, which the test below rewrites into
                    ' the year-1 text.
                    ldtDataPag = IIf(IsDBNull(lEntNFItem.DATAPAG), "1900-01-01", lEntNFItem.DATAPAG)
                    ' Total value, 0 when DBNull. It is stored unchanged in the VALOR slot.
                    llngValorTotal = IIf(IsDBNull(lEntNFItem.VALORTOT), 0, lEntNFItem.VALORTOT)
                    ' An empty ITENSSERV skips all code lookups below, so reading, quantity,
                    ' OCORRENCIA and MEDIA all come out as 0 for that bill.
                    lstrItensServ = IIf(IsDBNull(lEntNFItem.ITENSSERV), String.Empty, lEntNFItem.ITENSSERV)

                    ' The null fallback and a date already at year 1 both become "0001-01-01", the
                    ' same date the blanking branches give unused slots. The string literals are
                    ' converted to Date for the comparison, and with day and month both 01 the
                    ' culture order cannot change them. Or evaluates both sides.
                    If ldtDataPag = "01/01/1900" Or ldtDataPag = "01/01/0001" Then
                        lstrDataPag = "0001-01-01"
                    Else
                        ' Support.Format from the VB6 compatibility library writes any other
                        ' payment date as year-month-day text.
                        lstrDataPag = Support.Format(ldtDataPag, "yyyy-MM-dd")
                    End If

                    '-------------------------------------------
                    ' CALCULO DOS CONSUMO DA NF
                    '-------------------------------------------
                    If Len(lstrItensServ) > 0 Then
                        ' Reading value found under this code in ITENSSERV. It is kept as text
                        ' here and rounded later only if it is numeric.
                        llngLeit = BuscaVlrItem(lstrItensServ, "0302990039")
                        ' Quantity found under this code, rounded through Arredondar with 0 here
                        ' and stored as is in CONSUMO.
                        llngQtdeUC = Arredondar(BuscaVlrItem(lstrItensServ, "030201008"), 0)

                        ' The comparison is binary, so the match is exact and case-sensitive, and
                        ' only the first occurrence of the code is found.
                        If InStr(1, lstrItensServ, "90410000", CompareMethod.Binary) > 0 Then
                            ' Mid takes 10 characters from the match: the 8-character code plus
                            ' the two characters after it. If ITENSSERV contains "9041000007",
                            ' that whole string becomes the key and the slot's OCORRENCIA becomes
                            ' 7. If the code sits at the very end, Mid returns only the 8
                            ' characters and OCORRENCIA becomes 0.
                            lstrMesAnoItem = Mid(lstrItensServ, InStr(1, lstrItensServ, "90410000", CompareMethod.Binary), 10)
                            ' BuscaVlrItem searches for the full 10-character key, not the bare
                            ' code, to get the value stored in MEDIA.
                            lvlrBandeira = BuscaVlrItem(lstrItensServ, lstrMesAnoItem)
                        Else
                            ' Assigning 0 stores the text "0". Right("0", 2) is "0", so CInt later
                            ' gives an OCORRENCIA of 0 instead of failing.
                            lstrMesAnoItem = 0
                            lvlrBandeira = 0
                        End If

                    Else
                        ' Same zero defaults as the missing-code case. llngLeit becomes "0", which
                        ' IsNumeric accepts, so Arredondar receives it.
                        llngLeit = 0
                        llngQtdeUC = 0
                        lstrMesAnoItem = 0
                        lvlrBandeira = 0
                    End If

                    ' These are the same key values as the delete's, so the inserted record
                    ' carries the key that was deleted. CONS_ID is set only here, which is enough
                    ' because lInsert runs only when at least one row exists.
                    ldtbConsumo.ZONA = IIf(String.IsNullOrEmpty(astrZona), String.Empty, astrZona)
                    ldtbConsumo.LIVRO = IIf(String.IsNullOrEmpty(astrLivro), String.Empty, astrLivro)
                    ldtbConsumo.CONTA = IIf(String.IsNullOrEmpty(astrConta), String.Empty, astrConta)
                    ldtbConsumo.UNID_ID = alngUnidId
                    ldtbConsumo.CONS_ID = alngConsId

                    ' Exactly one branch runs per row. This slot-0 branch is reached only by the
                    ' twelfth row, while the first row in query order reaches the lnumItensServ =
                    ' 11 branch at the end.
                    If lnumItensServ = 0 Then
                        ldtbConsumo.DIAS0 = llngDias
                        ' IsNumeric is False for an empty string, so inside this branch llngLeit
                        ' is never empty and the IIf always passes llngLeit itself to Arredondar.
                        If IsNumeric(llngLeit) Then
                            ldtbConsumo.LEIT0 = Arredondar(IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit), 0)
                        Else
                            ' Non-numeric text is stored as it came from the lookup. An empty
                            ' lookup result lands here and is stored as String.Empty.
                            ldtbConsumo.LEIT0 = IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit)
                        End If
                        ' A non-blank cancelled month-year takes precedence over the bill's
                        ' MESANO. A blank or all-space one, already trimmed above, falls back to
                        ' MESANO.
                        ldtbConsumo.MESANO0 = IIf(IIf(String.IsNullOrEmpty(lstrCancMesAno), String.Empty, lstrCancMesAno) <> String.Empty, lstrCancMesAno, lstrMesAno)
                        ldtbConsumo.CONSUMO0 = llngQtdeUC
                        ' lstrDataPag is set on both branches of the payment-date test, so the
                        ' slot gets either "0001-01-01" or the formatted date text.
                        ldtbConsumo.DATAPAG0 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        ldtbConsumo.VALOR0 = llngValorTotal
                        ' CInt throws if the last two characters are not digits. That exception
                        ' goes to the Catch before lDelete runs, and nothing is inserted.
                        ldtbConsumo.OCORRENCIA0 = CInt(Microsoft.VisualBasic.Right(lstrMesAnoItem, 2))
                        ' MEDIA gets the value found under the 10-character key, or 0 when the
                        ' code was absent.
                        ldtbConsumo.MEDIA0 = lvlrBandeira
                    ElseIf lnumItensServ = 1 Then
                        ' Slot 1 takes the eleventh row in query order. The field rules described
                        ' for slot 0 apply unchanged in every branch down to slot 11.
                        ldtbConsumo.DIAS1 = llngDias
                        If IsNumeric(llngLeit) Then
                            ldtbConsumo.LEIT1 = Arredondar(IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit), 0)
                        Else
                            ldtbConsumo.LEIT1 = IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit)
                        End If
                        ldtbConsumo.MESANO1 = IIf(IIf(String.IsNullOrEmpty(lstrCancMesAno), String.Empty, lstrCancMesAno) <> String.Empty, lstrCancMesAno, lstrMesAno)
                        ldtbConsumo.CONSUMO1 = llngQtdeUC
                        ldtbConsumo.DATAPAG1 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        ldtbConsumo.VALOR1 = llngValorTotal
                        ldtbConsumo.OCORRENCIA1 = CInt(Microsoft.VisualBasic.Right(lstrMesAnoItem, 2))
                        ldtbConsumo.MEDIA1 = lvlrBandeira

                    ElseIf lnumItensServ = 2 Then
                        ' Slot 2 takes the tenth row, and it is reached only when at least ten
                        ' rows exist.
                        ldtbConsumo.DIAS2 = llngDias
                        If IsNumeric(llngLeit) Then
                            ldtbConsumo.LEIT2 = Arredondar(IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit), 0)
                        Else
                            ldtbConsumo.LEIT2 = IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit)
                        End If
                        ldtbConsumo.MESANO2 = IIf(IIf(String.IsNullOrEmpty(lstrCancMesAno), String.Empty, lstrCancMesAno) <> String.Empty, lstrCancMesAno, lstrMesAno)
                        ldtbConsumo.CONSUMO2 = llngQtdeUC
                        ldtbConsumo.DATAPAG2 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        ldtbConsumo.VALOR2 = llngValorTotal
                        ldtbConsumo.OCORRENCIA2 = CInt(Microsoft.VisualBasic.Right(lstrMesAnoItem, 2))
                        ldtbConsumo.MEDIA2 = lvlrBandeira

                    ElseIf lnumItensServ = 3 Then
                        ' Slot 3 takes the ninth row.
                        ldtbConsumo.DIAS3 = llngDias
                        If IsNumeric(llngLeit) Then
                            ldtbConsumo.LEIT3 = Arredondar(IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit), 0)
                        Else
                            ldtbConsumo.LEIT3 = IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit)
                        End If
                        ldtbConsumo.MESANO3 = IIf(IIf(String.IsNullOrEmpty(lstrCancMesAno), String.Empty, lstrCancMesAno) <> String.Empty, lstrCancMesAno, lstrMesAno)
                        ldtbConsumo.CONSUMO3 = llngQtdeUC
                        ldtbConsumo.DATAPAG3 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        ldtbConsumo.VALOR3 = llngValorTotal
                        ldtbConsumo.OCORRENCIA3 = CInt(Microsoft.VisualBasic.Right(lstrMesAnoItem, 2))
                        ldtbConsumo.MEDIA3 = lvlrBandeira

                    ElseIf lnumItensServ = 4 Then
                        ' Slot 4 takes the eighth row.
                        ldtbConsumo.DIAS4 = llngDias
                        If IsNumeric(llngLeit) Then
                            ldtbConsumo.LEIT4 = Arredondar(IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit), 0)
                        Else
                            ldtbConsumo.LEIT4 = IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit)
                        End If
                        ldtbConsumo.MESANO4 = IIf(IIf(String.IsNullOrEmpty(lstrCancMesAno), String.Empty, lstrCancMesAno) <> String.Empty, lstrCancMesAno, lstrMesAno)
                        ldtbConsumo.CONSUMO4 = llngQtdeUC
                        ldtbConsumo.DATAPAG4 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        ldtbConsumo.VALOR4 = llngValorTotal
                        ldtbConsumo.OCORRENCIA4 = CInt(Microsoft.VisualBasic.Right(lstrMesAnoItem, 2))
                        ldtbConsumo.MEDIA4 = lvlrBandeira

                    ElseIf lnumItensServ = 5 Then
                        ' Slot 5 takes the seventh row.
                        ldtbConsumo.DIAS5 = llngDias
                        If IsNumeric(llngLeit) Then
                            ldtbConsumo.LEIT5 = Arredondar(IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit), 0)
                        Else
                            ldtbConsumo.LEIT5 = IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit)
                        End If
                        ldtbConsumo.MESANO5 = IIf(IIf(String.IsNullOrEmpty(lstrCancMesAno), String.Empty, lstrCancMesAno) <> String.Empty, lstrCancMesAno, lstrMesAno)
                        ldtbConsumo.CONSUMO5 = llngQtdeUC
                        ldtbConsumo.DATAPAG5 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        ldtbConsumo.VALOR5 = llngValorTotal
                        ldtbConsumo.OCORRENCIA5 = CInt(Microsoft.VisualBasic.Right(lstrMesAnoItem, 2))
                        ldtbConsumo.MEDIA5 = lvlrBandeira

                    ElseIf lnumItensServ = 6 Then
                        ' Slot 6 takes the sixth row.
                        ldtbConsumo.DIAS6 = llngDias
                        If IsNumeric(llngLeit) Then
                            ldtbConsumo.LEIT6 = Arredondar(IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit), 0)
                        Else
                            ldtbConsumo.LEIT6 = IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit)
                        End If
                        ldtbConsumo.MESANO6 = IIf(IIf(String.IsNullOrEmpty(lstrCancMesAno), String.Empty, lstrCancMesAno) <> String.Empty, lstrCancMesAno, lstrMesAno)
                        ldtbConsumo.CONSUMO6 = llngQtdeUC
                        ldtbConsumo.DATAPAG6 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        ldtbConsumo.VALOR6 = llngValorTotal
                        ldtbConsumo.OCORRENCIA6 = CInt(Microsoft.VisualBasic.Right(lstrMesAnoItem, 2))
                        ldtbConsumo.MEDIA6 = lvlrBandeira

                    ElseIf lnumItensServ = 7 Then
                        ' Slot 7 takes the fifth row.
                        ldtbConsumo.DIAS7 = llngDias
                        If IsNumeric(llngLeit) Then
                            ldtbConsumo.LEIT7 = Arredondar(IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit), 0)
                        Else
                            ldtbConsumo.LEIT7 = IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit)
                        End If
                        ldtbConsumo.MESANO7 = IIf(IIf(String.IsNullOrEmpty(lstrCancMesAno), String.Empty, lstrCancMesAno) <> String.Empty, lstrCancMesAno, lstrMesAno)
                        ldtbConsumo.CONSUMO7 = llngQtdeUC
                        ldtbConsumo.DATAPAG7 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        ldtbConsumo.VALOR7 = llngValorTotal
                        ldtbConsumo.OCORRENCIA7 = CInt(Microsoft.VisualBasic.Right(lstrMesAnoItem, 2))
                        ldtbConsumo.MEDIA7 = lvlrBandeira

                    ElseIf lnumItensServ = 8 Then
                        ' Slot 8 takes the fourth row.
                        ldtbConsumo.DIAS8 = llngDias
                        If IsNumeric(llngLeit) Then
                            ldtbConsumo.LEIT8 = Arredondar(IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit), 0)
                        Else
                            ldtbConsumo.LEIT8 = IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit)
                        End If
                        ldtbConsumo.MESANO8 = IIf(IIf(String.IsNullOrEmpty(lstrCancMesAno), String.Empty, lstrCancMesAno) <> String.Empty, lstrCancMesAno, lstrMesAno)
                        ldtbConsumo.CONSUMO8 = llngQtdeUC
                        ldtbConsumo.DATAPAG8 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        ldtbConsumo.VALOR8 = llngValorTotal
                        ldtbConsumo.OCORRENCIA8 = CInt(Microsoft.VisualBasic.Right(lstrMesAnoItem, 2))
                        ldtbConsumo.MEDIA8 = lvlrBandeira

                    ElseIf lnumItensServ = 9 Then
                        ' Slot 9 takes the third row.
                        ldtbConsumo.DIAS9 = llngDias
                        If IsNumeric(llngLeit) Then
                            ldtbConsumo.LEIT9 = Arredondar(IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit), 0)
                        Else
                            ldtbConsumo.LEIT9 = IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit)
                        End If
                        ldtbConsumo.MESANO9 = IIf(IIf(String.IsNullOrEmpty(lstrCancMesAno), String.Empty, lstrCancMesAno) <> String.Empty, lstrCancMesAno, lstrMesAno)
                        ldtbConsumo.CONSUMO9 = llngQtdeUC
                        ldtbConsumo.DATAPAG9 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        ldtbConsumo.VALOR9 = llngValorTotal
                        ldtbConsumo.OCORRENCIA9 = CInt(Microsoft.VisualBasic.Right(lstrMesAnoItem, 2))
                        ldtbConsumo.MEDIA9 = lvlrBandeira

                    ElseIf lnumItensServ = 10 Then
                        ' Slot 10 takes the second row. When only one row exists, the one-row
                        ' branch has reset it instead.
                        ldtbConsumo.DIAS10 = llngDias
                        If IsNumeric(llngLeit) Then
                            ldtbConsumo.LEIT10 = Arredondar(IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit), 0)
                        Else
                            ldtbConsumo.LEIT10 = IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit)
                        End If
                        ldtbConsumo.MESANO10 = IIf(IIf(String.IsNullOrEmpty(lstrCancMesAno), String.Empty, lstrCancMesAno) <> String.Empty, lstrCancMesAno, lstrMesAno)
                        ldtbConsumo.CONSUMO10 = llngQtdeUC
                        ldtbConsumo.DATAPAG10 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        ldtbConsumo.VALOR10 = llngValorTotal
                        ldtbConsumo.OCORRENCIA10 = CInt(Microsoft.VisualBasic.Right(lstrMesAnoItem, 2))
                        ldtbConsumo.MEDIA10 = lvlrBandeira

                    ElseIf lnumItensServ = 11 Then
                        ' Slot 11 receives the first row in query order. It is the only slot no
                        ' blanking branch resets, so it is filled whenever any row exists.
                        ldtbConsumo.DIAS11 = llngDias
                        If IsNumeric(llngLeit) Then
                            ldtbConsumo.LEIT11 = Arredondar(IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit), 0)
                        Else
                            ldtbConsumo.LEIT11 = IIf(String.IsNullOrEmpty(llngLeit), String.Empty, llngLeit)
                        End If
                        ldtbConsumo.MESANO11 = IIf(IIf(String.IsNullOrEmpty(lstrCancMesAno), String.Empty, lstrCancMesAno) <> String.Empty, lstrCancMesAno, lstrMesAno)
                        ldtbConsumo.CONSUMO11 = llngQtdeUC
                        ldtbConsumo.DATAPAG11 = IIf(String.IsNullOrEmpty(lstrDataPag), String.Empty, lstrDataPag)
                        ldtbConsumo.VALOR11 = llngValorTotal
                        ldtbConsumo.OCORRENCIA11 = CInt(Microsoft.VisualBasic.Right(lstrMesAnoItem, 2))
                        ldtbConsumo.MEDIA11 = lvlrBandeira

                    End If

                Next

                ' Delete runs before insert. The delete matches on the same ZONA, LIVRO, CONTA and
                ' UNID_ID that the new record carries, so running it second would match the new
                ' record too. If lDelete succeeds and lInsert then throws, the Catch reports the
                ' error and the unit is left with no history record.
                Call lDelete(ldtbExcluir)
                ' Receives the fully assigned entity, with every slot from 0 to 11 set either by
                ' blanking or by a row.
                Call lInsert(ldtbConsumo)
            Else
                Call lDelete(ldtbExcluir)
            End If

        Catch ex As Exception
            ' Entering the Catch sets VB's Err object, so Err.Description carries the caught
            ' exception's message. The caption and routine name are fixed text.
            MessageBox.Show($"Ocorreu o Erro: {Err.Description} - Rotina: RefazConsumos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
