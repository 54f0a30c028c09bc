' Builds a monthly consumption summary from the nf invoice table for a chosen range of months.
' Group B rows are grouped by class, sub-class and consumption band, and group A rows are split
' into conventional (A4), AA and AV tariffs, each kind in its own MSFlexGrid. cmdProcessar_Click
' resets the grids with MontaGrades, reads and classifies every invoice row, and passes it to one
' AdicionaGrade* routine. That routine uses PegaPosGrade to find the row for the month, creating a
' block of one row per month when the class and sub-class are new, and adds to its count and sums;
' CalculaUltimoMes then fills an empty twelfth month. Load builds the band grids with MontaFaixas
' and creates four auxiliary tables; cmdImprimir_Click copies the grids into them, lPrint reads
' them back for the report, and FormClosed drops them. Export and print only read what the grids
' already hold, so processing must come first.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmRelGtf
	Inherits System.Windows.Forms.Form

    Private istrTamColB As String
    Private istrTamColC As String
    Private istrTamColV As String
    Private istrTamColA As String
    Private istrCabColB As String
    Private istrCabColC As String
    Private istrCabColV As String
    Private istrCabColA As String
    ''' <summary>
    ''' Month number where the SECA season starts, read from configuration at load; a reading month
    ''' from this value up to this value plus six is labelled SECA, any other month ÚMIDA.
    ''' </summary>
    Private iintMesSeco As Short

    ''' <summary>
    ''' Query results: dt holds the invoice rows read while processing, and dt1 to dt3 hold the
    ''' AUX_GTFb, AUX_GTFc and AUX_GTFv rows that lPrint places into the report DataSet.
    ''' </summary>
    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    ''' <summary>
    ''' Shared result of BuscaClasse; it is overwritten on every lookup.
    ''' </summary>
    Dim dtinterno As DataTable
    ''' <summary>
    ''' This entity/repository pair carries SELECT statements through Consultar; the second pair
    ''' below carries DELETE, DROP and CREATE statements through Execute, and the grid INSERTs set
    ''' their text on that second entity.
    ''' </summary>
    Dim objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
    Dim objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

    'variaveis referente os dados da empresa
    Dim LImagem() As Byte
    ''' <summary>
    ''' Company details filled by ModuloGlobal.sDadosEmpresa in cmdImprimir_Click just before lPrint
    ''' passes them to the report as parameters.
    ''' </summary>
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String
    Dim bValidacao As Boolean

    ''' <summary>
    ''' Writes each grid, header row included, to its own semicolon-separated file in the chosen
    ''' folder; OpenMode.Output replaces any file of the same name.
    ''' </summary>
    Private Sub cmdExportar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExportar.Click
        Try
            Dim strAux As String
            Dim strCamArquivo As String
            Dim intContLinha As Integer
            Dim intContColuna As Integer
            Dim intArquivoNumero As Short

            ' An empty folder box falls back to the application folder, and a path without a
            ' trailing backslash gets one so the file name can be appended directly.
            strCamArquivo = Trim(txtDir.Text)
            If strCamArquivo = "" Then
                strCamArquivo = My.Application.Info.DirectoryPath & "\"
            Else
                If Strings.Right(strCamArquivo, 1) <> "\" Then strCamArquivo = strCamArquivo & "\"
            End If

            ' FreeFile is called again before each file so every FileOpen gets a number that is
            ' not already in use.
            intArquivoNumero = FreeFile()
            FileOpen(intArquivoNumero, strCamArquivo & "GTF.B.csv", OpenMode.Output)
            With mfgDadosB
                For intContLinha = 0 To .Rows - 1
                    strAux = ""
                    For intContColuna = 0 To .Cols - 1
                        ' Every cell is followed by ";", so each line ends with a separator; a
                        ' 7-column row gives 7 values and 7 semicolons.
                        strAux = strAux & .get_TextMatrix(intContLinha, intContColuna) & ";"
                    Next
                    PrintLine(intArquivoNumero, strAux)
                Next
            End With
            FileClose(intArquivoNumero)

            intArquivoNumero = FreeFile()
            FileOpen(intArquivoNumero, strCamArquivo & "GTF.AV.csv", OpenMode.Output)
            With mfgDadosAV
                For intContLinha = 0 To .Rows - 1
                    strAux = ""
                    For intContColuna = 0 To .Cols - 1
                        strAux = strAux & .get_TextMatrix(intContLinha, intContColuna) & ";"
                    Next
                    PrintLine(intArquivoNumero, strAux)
                Next
            End With
            FileClose(intArquivoNumero)

            intArquivoNumero = FreeFile()
            FileOpen(intArquivoNumero, strCamArquivo & "GTF.AA.csv", OpenMode.Output)
            With mfgDadosAA
                For intContLinha = 0 To .Rows - 1
                    strAux = ""
                    For intContColuna = 0 To .Cols - 1
                        strAux = strAux & .get_TextMatrix(intContLinha, intContColuna) & ";"
                    Next
                    PrintLine(intArquivoNumero, strAux)
                Next
            End With
            FileClose(intArquivoNumero)

            intArquivoNumero = FreeFile()
            FileOpen(intArquivoNumero, strCamArquivo & "GTF.AC.csv", OpenMode.Output)
            With mfgDadosAC
                For intContLinha = 0 To .Rows - 1
                    strAux = ""
                    For intContColuna = 0 To .Cols - 1
                        strAux = strAux & .get_TextMatrix(intContLinha, intContColuna) & ";"
                    Next
                    PrintLine(intArquivoNumero, strAux)
                Next
            End With
            FileClose(intArquivoNumero)

            ' The file names are listed in a different order from the one in which they were
            ' written.
            MsgBox("Foram gerados os arquivos:" & vbCrLf & strCamArquivo & "GTF.B.csv" & vbCrLf & strCamArquivo & "GTF.AC.csv" & vbCrLf & strCamArquivo & "GTF.AA.csv" & vbCrLf & strCamArquivo & "GTF.AV.csv", MsgBoxStyle.OkOnly, "Mensagem do sistema")

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExportar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rewrites the four auxiliary tables from the current grid contents, loads the company details
    ''' and opens the report; the grids must already be filled by cmdProcessar_Click.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try
            Dim strSQL As String, intContador As Integer
            Dim objMes As Object, objRef As Object, objQtde As Object, objMwh As Object, objMwhF As Object, objKw As Object
            Dim objKwP As Object, objKwF As Object, objTipo As Object, objClasse As Object, objSubClasse As Object

            ' Old rows are deleted rather than the tables recreated, because sCriaTabelaAuxiliar
            ' already created the tables when the form loaded.
            objExecAtualizaBancoDados.QUERY_NAME = "DELETE FROM AUX_GTFa"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            objExecAtualizaBancoDados.QUERY_NAME = "DELETE FROM AUX_GTFb"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            objExecAtualizaBancoDados.QUERY_NAME = "DELETE FROM AUX_GTFc"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            objExecAtualizaBancoDados.QUERY_NAME = "DELETE FROM AUX_GTFv"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' Row 0 is the header written by MontaGrades, so only rows 1 and later are copied; a
            ' grid with only the header inserts nothing.
            If mfgDadosAA.Rows > 1 Then
                For intContador = 1 To mfgDadosAA.Rows - 1
                    With mfgDadosAA
                        ' AA grid layout: 0 sequence, 1 month label, 2 class, 3 sub-class, 4
                        ' count, 5 and 6 MWh P/Fp, 7 and 8 kW P/Fp, 9 season; the inline tags give
                        ' the target column names.
                        objMes = .get_TextMatrix(intContador, 0) 'MES
                        objRef = .get_TextMatrix(intContador, 1) 'REF
                        objQtde = .get_TextMatrix(intContador, 4) 'QTDE
                        objMwh = .get_TextMatrix(intContador, 5) 'MWHP
                        objMwhF = .get_TextMatrix(intContador, 6) 'MWHF
                        objKwP = .get_TextMatrix(intContador, 7) 'KWP
                        objKwF = .get_TextMatrix(intContador, 8) 'KWF
                        objTipo = .get_TextMatrix(intContador, 9) 'TIPO
                        objClasse = .get_TextMatrix(intContador, 2) 'CLASSE
                        objSubClasse = .get_TextMatrix(intContador, 3) 'SUBCLASSE

                    End With
                    ' Uses the INSERT ... SET form with every value quoted as text through
                    ' EscapaSql, since all auxiliary columns are VARCHAR.
                    strSQL = "INSERT INTO AUX_GTFa SET "
                    strSQL = strSQL & "MES = '" & EscapaSql(objMes) & "' ,"
                    strSQL = strSQL & "REF = '" & EscapaSql(objRef) & "' ,"
                    strSQL = strSQL & "QTDE = '" & EscapaSql(objQtde) & "' ,"
                    strSQL = strSQL & "MWHP = '" & EscapaSql(objMwh) & "',"
                    strSQL = strSQL & "MWHF = '" & EscapaSql(objMwhF) & "',"
                    strSQL = strSQL & "KWP = '" & EscapaSql(objKwP) & "',"
                    strSQL = strSQL & "KWF = '" & EscapaSql(objKwF) & "',"
                    strSQL = strSQL & "TIPO = '" & EscapaSql(objTipo) & "' ,"
                    strSQL = strSQL & "CLASSE = '" & EscapaSql(objClasse) & "',"
                    strSQL = strSQL & "SUBCLASSE = '" & EscapaSql(objSubClasse) & "'"


                    ' The statement text is placed on the command entity but sent through the
                    ' query repository; both are repositorioAtualizaBancoDados instances.
                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


                Next
            End If
            ' B grid has no peak/off-peak split: column 5 is the single MWh total and column 6,
            ' the hidden order key, is not stored.
            If mfgDadosB.Rows > 1 Then
                For intContador = 1 To mfgDadosB.Rows - 1
                    With mfgDadosB
                        objMes = .get_TextMatrix(intContador, 0) 'MES
                        objRef = .get_TextMatrix(intContador, 1) 'REF
                        objQtde = .get_TextMatrix(intContador, 4) 'QTDE
                        objMwh = .get_TextMatrix(intContador, 5) 'MWH
                        objClasse = .get_TextMatrix(intContador, 2) 'CLASSE
                        objSubClasse = .get_TextMatrix(intContador, 3) 'SUBCLASSE
                    End With

                    strSQL = "INSERT INTO AUX_GTFb SET "
                    strSQL = strSQL & "MES = '" & EscapaSql(objMes) & "' ,"
                    strSQL = strSQL & "REF = '" & EscapaSql(objRef) & "' ,"
                    strSQL = strSQL & "QTDE = '" & EscapaSql(objQtde) & "' ,"
                    strSQL = strSQL & "MWH = '" & EscapaSql(objMwh) & "',"
                    strSQL = strSQL & "CLASSE = '" & EscapaSql(objClasse) & "',"
                    strSQL = strSQL & "SUBCLASSE = '" & EscapaSql(objSubClasse) & "'"


                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                Next
            End If
            ' AC grid: column 5 goes to MWH and column 6 to KW.
            If mfgDadosAC.Rows > 1 Then
                For intContador = 1 To mfgDadosAC.Rows - 1
                    With mfgDadosAC
                        objMes = .get_TextMatrix(intContador, 0) 'MES
                        objRef = .get_TextMatrix(intContador, 1) 'REF
                        objQtde = .get_TextMatrix(intContador, 4) 'QTDE
                        objMwh = .get_TextMatrix(intContador, 5) 'MWH
                        objKw = .get_TextMatrix(intContador, 6) 'KW
                        objClasse = .get_TextMatrix(intContador, 2) 'CLASSE
                        objSubClasse = .get_TextMatrix(intContador, 3) 'SUBCLASSE

                    End With
                    strSQL = "INSERT INTO AUX_GTFc SET "
                    strSQL = strSQL & "MES = '" & EscapaSql(objMes) & "' ,"
                    strSQL = strSQL & "REF = '" & EscapaSql(objRef) & "' ,"
                    strSQL = strSQL & "QTDE = '" & EscapaSql(objQtde) & "' ,"
                    strSQL = strSQL & "MWH = '" & EscapaSql(objMwh) & "',"
                    strSQL = strSQL & "KW = '" & EscapaSql(objKw) & "',"
                    strSQL = strSQL & "CLASSE = '" & EscapaSql(objClasse) & "',"
                    strSQL = strSQL & "SUBCLASSE = '" & EscapaSql(objSubClasse) & "'"


                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                Next
            End If


            ' AV grid: columns 5 and 6 go to MWHP and MWHF, 7 to KW and 8 to TIPO.
            If mfgDadosAV.Rows > 1 Then
                For intContador = 1 To mfgDadosAV.Rows - 1
                    With mfgDadosAV
                        objMes = .get_TextMatrix(intContador, 0) 'MES
                        objRef = .get_TextMatrix(intContador, 1) 'REF
                        objQtde = .get_TextMatrix(intContador, 4) 'QTDE
                        objMwh = .get_TextMatrix(intContador, 5) 'MWHP
                        objMwhF = .get_TextMatrix(intContador, 6) 'MWHF
                        objKw = .get_TextMatrix(intContador, 7) 'KW
                        objTipo = .get_TextMatrix(intContador, 8) 'TIPO
                        objClasse = .get_TextMatrix(intContador, 2) 'CLASSE
                        objSubClasse = .get_TextMatrix(intContador, 3) 'SUBCLASSE

                    End With
                    strSQL = "INSERT INTO AUX_GTFv SET "
                    strSQL = strSQL & "MES = '" & EscapaSql(objMes) & "' ,"
                    strSQL = strSQL & "REF = '" & EscapaSql(objRef) & "' ,"
                    strSQL = strSQL & "QTDE = '" & EscapaSql(objQtde) & "' ,"
                    strSQL = strSQL & "MWHP = '" & EscapaSql(objMwh) & "',"
                    strSQL = strSQL & "MWHF = '" & EscapaSql(objMwhF) & "',"
                    strSQL = strSQL & "KW = '" & EscapaSql(objKw) & "',"
                    strSQL = strSQL & "TIPO = '" & EscapaSql(objTipo) & "' ,"
                    strSQL = strSQL & "CLASSE = '" & EscapaSql(objClasse) & "',"
                    strSQL = strSQL & "SUBCLASSE = '" & EscapaSql(objSubClasse) & "'"


                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                Next
            End If


            ' Fills the company fields by reference before lPrint reads them for the report
            ' parameters.
            Call ModuloGlobal.sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
            Call lPrint("rptRelGTF")

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads invoices for the selected months, sorts each into one of the four grids, fills missing
    ''' December values and orders the B grid; buttons are disabled while it runs and re-enabled in
    ''' Finally even after an error.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        Try
            Dim strMes As String
            Dim strRef As String
            Dim strCla As String
            Dim strDsC As String
            Dim strOrd As String
            Dim strItens As String
            Dim blkWh As Double
            Dim blkW As Double
            Dim blkWhC As Double
            Dim blkWP As Double
            Dim blkWF As Double
            Dim blkWHp As Double
            Dim blkWHf As Double
            Dim blkWPv As Double
            Dim blkWFv As Double
            Dim blkWHfv As Double
            Dim blnSec As Boolean
            Dim intPosFaixa As Integer
            Dim intInicioF As Integer
            Dim intFimF As Integer
            Dim ndate As DateTime
            Dim strSQL As String
            Me.Cursor = Cursors.WaitCursor
            ' Clearing the grids first makes each run start from headers only, so totals never add
            ' to a previous run.
            Call MontaGrades()
            cmdProcessar.Enabled = False
            cmdImprimir.Enabled = False
            cmdFechar.Enabled = False
            cmdExportar.Enabled = False
            ' Both pickers are snapped to the first day of their month, because the month-building
            ' loops in the AdicionaGrade* routines start at dtpInicio and step month by month
            ' while the date is not after dtpFim.
            dtpInicio.Value = "01/" & VB6.Format(dtpInicio.Value, "mm/yyyy")
            dtpFim.Value = "01/" & VB6.Format(dtpFim.Value, "mm/yyyy")

            strSQL = ""
            strSQL = strSQL & "SELECT * "
            strSQL = strSQL & "  FROM nf "
            ' mesano_ref is compared as a number in YYYYMM form, e.g. January to March 2024 gives
            ' mesano_ref >= 202401 AND mesano_ref <= 202403.
            strSQL = strSQL & " WHERE mesano_ref >= " & VB6.Format(dtpInicio.Value, "YYYYMM") & " AND "
            strSQL = strSQL & "       mesano_ref <= " & VB6.Format(dtpFim.Value, "YYYYMM")
            ' Cancelled invoices (flgst 'C') stay only when datast is later than the last day of
            ' their mesano month; for a mesano whose first two characters are 03 and last four
            ' 2024 the limit is 2024-03-31.
            strSQL = strSQL & "   AND (flgst<>'C' OR (flgst = 'C' AND datast > CONCAT(right(mesano,4),'-',left(mesano,2),'-',DAY(LAST_DAY(CONCAT(right(mesano,4),'-',left(mesano,2),'-01')))))) "
            ' Orders by group, then month, then class code for group A or characters 3 and 4 of ta
            ' for the others, so rows of one kind arrive together.
            strSQL = strSQL & " ORDER BY grupo ASC, mesano_ref ASC, if(grupo='A', codclas, MID(ta,3,2)) ASC "

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                lblInfo.Text = " Buscando os dados...."
                lblInfo.Refresh()
                ' Starts the progress bar with the total row count; the call with step 1 at the
                ' end of each row advances it.
                Call moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")
                For Each dr As DataRow In dt.Rows
                    ' Null columns become empty strings (dataleit becomes 1900-01-01), so a
                    ' missing value never stops the loop with a DBNull error.
                    strMes = Trim(IIf(IsDBNull(dr("mesano")), "", dr("mesano")))
                    strCla = Trim(IIf(IsDBNull(dr("codclas")), "", dr("codclas")))
                    ' Characters 3 and 4 of ta are the tariff reference that decides the grid,
                    ' e.g. a ta whose characters 3 and 4 are "B1" goes to the residential branch
                    ' of the B grid.
                    strRef = Mid(Trim(IIf(IsDBNull(dr("ta")), "", dr("ta"))), 3, 2)
                    strItens = Trim(IIf(IsDBNull(dr("itensserv")), "", dr("itensserv")))
                    ndate = IIf(IsDBNull(dr("dataleit")), "1900-01-01", dr("dataleit"))
                    strOrd = ""
                    strDsC = ""
                    ' Group A sub-classes come from the classe table description; a reference
                    ' beginning with A other than A4, AA or AV adds nothing to any grid.
                    If Strings.Left(strRef, 1) = "A" Then
                        strDsC = BuscaClasse(strCla)
                        If strRef = "A4" Then
                            strCla = "Convencional"
                            ' The value divided by 1000 is passed in the first numeric argument of
                            ' AdicionaGradeAC and so summed into the MWh column with 3 decimals;
                            ' the truncated value is passed second and summed into the kW column.
                            blkW = moduleGlobal.BuscaVlrItem(strItens, "0302010009") / 1000
                            blkWhC = moduleGlobal.Truncate(moduleGlobal.BuscaVlrItem(strItens, "0302010017"), 5)
                            Call AdicionaGradeAC(strMes, strCla, strDsC, blkW, blkWhC)
                        ElseIf strRef = "AA" Then
                            strCla = "Azul"
                            blkWP = moduleGlobal.BuscaVlrItem(strItens, "0302010010") / 1000
                            blkWF = moduleGlobal.BuscaVlrItem(strItens, "0302010011") / 1000
                            blkWHp = moduleGlobal.Truncate(moduleGlobal.BuscaVlrItem(strItens, "0302010021"), 5)
                            blkWHf = moduleGlobal.Truncate(moduleGlobal.BuscaVlrItem(strItens, "0302010025"), 5)
                            ' Season is taken from the reading date's month; with iintMesSeco = 5,
                            ' months 5 through 11 give True and months 12 and 1 to 4 give False,
                            ' and the range does not wrap past December.
                            blnSec = (Month(ndate) >= iintMesSeco And Month(ndate) <= (iintMesSeco + 6))
                            ' Argument order places blkWP and blkWF (divided by 1000) in columns 5
                            ' and 6 and the truncated blkWHp and blkWHf in columns 7 and 8.
                            Call AdicionaGradeAA(strMes, strCla, strDsC, blkWP, blkWF, blkWHp, blkWHf, blnSec)
                        ElseIf strRef = "AV" Then
                            strCla = "Verde"
                            blkWPv = moduleGlobal.BuscaVlrItem(strItens, "0302010010") / 1000
                            blkWFv = moduleGlobal.BuscaVlrItem(strItens, "0302010011") / 1000
                            blkWHfv = moduleGlobal.Truncate(moduleGlobal.BuscaVlrItem(strItens, "0302010025"), 5)
                            blnSec = (Month(ndate) >= iintMesSeco And Month(ndate) <= (iintMesSeco + 6))
                            ' The AV row gets blkWPv and blkWFv in columns 5 and 6 and blkWHfv in
                            ' column 7.
                            Call AdicionaGradeAV(strMes, strCla, strDsC, blkWPv, blkWFv, blkWHfv, blnSec)
                        End If
                    ElseIf Strings.Left(strRef, 1) = "B" Then
                        ' The checkbox chooses which item code of itensserv supplies the
                        ' consumption used for both band selection and the MWh sum.
                        If chkPeloLido.CheckState = CheckState.Checked Then
                            blkWh = moduleGlobal.BuscaVlrItem(strItens, "030201008")
                        Else
                            blkWh = moduleGlobal.BuscaVlrItem(strItens, "030201009")
                        End If
                        ' Each B reference sets a class name, a sub-class description and a
                        ' four-digit order base; the order base later becomes the sort key of the
                        ' B grid.
                        If strRef = "B1" Then
                            If strCla = "9101" Or strCla = "9107" Then
                                strDsC = "Residencial Normal"
                                strOrd = "0100"
                            Else
                                strDsC = "Residencial Baixa Renda"
                                strOrd = "0200"
                            End If
                            strCla = "Residencial"
                        ElseIf strRef = "B2" Then
                            strCla = "Rural"
                            strDsC = "Rural"
                            strOrd = "0300"
                        ElseIf strRef = "B3" Then
                            ' With Option Strict Off, the leading characters of the class code are
                            ' compared as numbers, e.g. a code starting with 2 is Industrial and
                            ' one starting with 62 is Poder Publico; a code matching no branch
                            ' leaves the description and order empty.
                            If Strings.Left(strCla, 1) < 4 Then
                                strDsC = "Industrial"
                                strOrd = "0400"
                            ElseIf Strings.Left(strCla, 1) = 4 Then
                                strDsC = "Comercial"
                                strOrd = "0500"
                            ElseIf Strings.Left(strCla, 2) = 61 Or Strings.Left(strCla, 2) = 62 Or Strings.Left(strCla, 2) = 63 Then
                                strDsC = "Poder Publico"
                                strOrd = "0600"
                            ElseIf Strings.Left(strCla, 1) = 7 Then
                                strDsC = "Servico Publico"
                                strOrd = "0700"
                            ElseIf Strings.Left(strCla, 1) = 8 Then
                                strDsC = "Consumo Proprio"
                                strOrd = "0800"
                            End If
                            ' The class name is replaced only after the description is chosen,
                            ' because the branches above test the original class code.
                            strCla = "Demais Classes"
                        ElseIf strRef = "B4" Then
                            ' Only codes 6401 and 6402 get a description; any other B4 code keeps
                            ' an empty description and order.
                            If strCla = 6401 Then
                                strDsC = "Rede"
                                strOrd = "0900"
                            ElseIf strCla = 6402 Then
                                strDsC = "Bubo"
                                strOrd = "1000"
                            End If
                            strCla = "Iluminação Pública"
                        End If
                        ' Residential descriptions are refined by consumption band, using the band
                        ' grids MontaFaixas built at load.
                        If strDsC = "Residencial Baixa Renda" Then
                            With mfgFxBxRenda
                                For intPosFaixa = 0 To .Rows - 1
                                    ' Band rows hold start in column 0 and end in column 1, both
                                    ' inclusive; a value such as 30.5 lying between one end and
                                    ' the next start matches no band and keeps the plain
                                    ' description and base order.
                                    intInicioF = CInt(.get_TextMatrix(intPosFaixa, 0))
                                    intFimF = CInt(.get_TextMatrix(intPosFaixa, 1))
                                    If blkWh >= intInicioF And blkWh <= intFimF Then
                                        ' Adds the band index to the order base, e.g. the default
                                        ' low-income bands (0-30, 31-100, 101-220, 221-999999) put
                                        ' 150 in band 2, giving order 0202 and "Residencial Baixa
                                        ' Renda(220)".
                                        strOrd = VB6.Format(CInt(strOrd) + intPosFaixa, "0000")
                                        ' An end of 999999 marks the open top band, labelled with
                                        ' the previous band's end, e.g. 500 gives "Residencial
                                        ' Baixa Renda(Acima 220)"; this needs at least one band
                                        ' before it.
                                        If intFimF = 999999 Then
                                            strDsC = strDsC & "(Acima " & .get_TextMatrix(intPosFaixa - 1, 1) & ")"
                                        Else
                                            strDsC = strDsC & "(" & intFimF & ")"
                                        End If
                                    End If
                                Next
                            End With
                        End If

                        ' Same band logic for normal residential, with the default bands from 30
                        ' up to 1000 and an open top band.
                        If strDsC = "Residencial Normal" Then
                            With mfgFxResidencial
                                For intPosFaixa = 0 To .Rows - 1
                                    intInicioF = CInt(.get_TextMatrix(intPosFaixa, 0))
                                    intFimF = CInt(.get_TextMatrix(intPosFaixa, 1))
                                    If blkWh >= intInicioF And blkWh <= intFimF Then
                                        strOrd = VB6.Format(CInt(strOrd) + intPosFaixa, "0000")
                                        If intFimF = 999999 Then
                                            strDsC = strDsC & "(Acima " & .get_TextMatrix(intPosFaixa - 1, 1) & ")"
                                        Else
                                            strDsC = strDsC & "(" & intFimF & ")"
                                        End If

                                    End If
                                Next
                            End With
                        End If
                        ' Consumption is divided by 1000 before being summed into the B grid's MWh
                        ' column.
                        Call AdicionaGradeB(strMes, strCla, strDsC, blkWh / 1000, strOrd)
                    End If

                    Call moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next
            End If
            ' Runs after all rows are added, because it reads the earlier months of each block
            ' already totalled.
            Call CalculaUltimoMes()
            With mfgDadosB
                ' Sorts data rows ascending on the hidden order column 6, whose value is the order
                ' base plus the two-digit month sequence, e.g. "020203", so rows group by
                ' sub-class and then by month.
                .Col = 6
                .Sort = 1
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdProcessar.Enabled = True
            cmdImprimir.Enabled = True
            cmdFechar.Enabled = True
            cmdExportar.Enabled = True
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' For every row whose sequence is 12 and whose value column is still empty, fills it with the
    ''' average of the non-zero values of the three previous rows; those rows are months 9 to 11 of
    ''' the same block, since each block is written contiguously from sequence 1.
    ''' </summary>
    Private Sub CalculaUltimoMes()
        Try
            Dim intContL As Integer, intContC As Short
            Dim dblValorAtual As Double, dblValorP1 As Double
            Dim dblValorP2 As Double, dblValorP3 As Double
            Dim intDivisor As Short
            With mfgDadosB
                For intContL = 1 To .Rows - 1
                    ' Sequence 12 with an empty MWh means no invoice fell in that block's twelfth
                    ' month.
                    If .get_TextMatrix(intContL, 0) = 12 And Len(Trim(.get_TextMatrix(intContL, 5))) = 0 Then
                        dblValorAtual = 0
                        intDivisor = 0
                        ' Empty cells count as zero and are left out of the divisor, e.g. previous
                        ' values 10, empty and 14 give (10 + 0 + 14) / 2 = 12.000.
                        dblValorP1 = IIf(.get_TextMatrix(intContL - 1, 5) = "", 0, .get_TextMatrix(intContL - 1, 5))
                        If dblValorP1 <> 0 Then intDivisor = intDivisor + 1
                        dblValorP2 = IIf(.get_TextMatrix(intContL - 2, 5) = "", 0, .get_TextMatrix(intContL - 2, 5))
                        If dblValorP2 <> 0 Then intDivisor = intDivisor + 1
                        dblValorP3 = IIf(.get_TextMatrix(intContL - 3, 5) = "", 0, .get_TextMatrix(intContL - 3, 5))
                        If dblValorP3 <> 0 Then intDivisor = intDivisor + 1
                        ' When all three earlier months are empty or zero, the row's count and
                        ' value are blanked rather than set to zero.
                        If intDivisor <> 0 Then
                            dblValorAtual = ((dblValorP1 + dblValorP2 + dblValorP3) / intDivisor)
                            .set_TextMatrix(intContL, 5, FormatNumber(dblValorAtual, 3))
                            ' The count is copied from the month before, since no invoices were
                            ' counted for the filled month.
                            .set_TextMatrix(intContL, 4, .get_TextMatrix(intContL - 1, 4))
                        Else
                            .set_TextMatrix(intContL, 4, "")
                            .set_TextMatrix(intContL, 5, "")
                        End If
                    End If
                Next
            End With

            With mfgDadosAC
                For intContL = 1 To .Rows - 1
                    If .get_TextMatrix(intContL, 0) = 12 And Len(Trim(.get_TextMatrix(intContL, 5))) = 0 Then
                        ' Each value column is averaged on its own; the count (column 4) ends up
                        ' as set by the last column processed, so a column with no earlier data
                        ' blanks the count.
                        For intContC = 5 To 6
                            dblValorAtual = 0
                            intDivisor = 0
                            dblValorP1 = IIf(.get_TextMatrix(intContL - 1, intContC) = "", 0, .get_TextMatrix(intContL - 1, intContC))
                            If dblValorP1 <> 0 Then intDivisor = intDivisor + 1
                            dblValorP2 = IIf(.get_TextMatrix(intContL - 2, intContC) = "", 0, .get_TextMatrix(intContL - 2, intContC))
                            If dblValorP2 <> 0 Then intDivisor = intDivisor + 1
                            dblValorP3 = IIf(.get_TextMatrix(intContL - 3, intContC) = "", 0, .get_TextMatrix(intContL - 3, intContC))
                            If dblValorP3 <> 0 Then intDivisor = intDivisor + 1
                            If intDivisor <> 0 Then
                                dblValorAtual = ((dblValorP1 + dblValorP2 + dblValorP3) / intDivisor)
                                ' Column 5 is written with 3 decimals and column 6 with none,
                                ' although AdicionaGradeAC writes column 6 with 5 decimals.
                                .set_TextMatrix(intContL, intContC, FormatNumber(dblValorAtual, IIf(intContC = 5, 3, 0)))
                                .set_TextMatrix(intContL, 4, .get_TextMatrix(intContL - 1, 4))
                            Else
                                .set_TextMatrix(intContL, intContC, "")
                                .set_TextMatrix(intContL, 4, "")
                            End If
                        Next
                    End If
                Next
            End With

            With mfgDadosAV
                For intContL = 1 To .Rows - 1
                    If .get_TextMatrix(intContL, 0) = 12 And Len(Trim(.get_TextMatrix(intContL, 5))) = 0 Then
                        ' AV averages columns 5 to 7; columns 5 and 6 keep 3 decimals and column 7
                        ' none, and the season in column 8 is copied from the previous month.
                        For intContC = 5 To 7
                            dblValorAtual = 0
                            intDivisor = 0
                            dblValorP1 = IIf(.get_TextMatrix(intContL - 1, intContC) = "", 0, .get_TextMatrix(intContL - 1, intContC))
                            If dblValorP1 <> 0 Then intDivisor = intDivisor + 1
                            dblValorP2 = IIf(.get_TextMatrix(intContL - 2, intContC) = "", 0, .get_TextMatrix(intContL - 2, intContC))
                            If dblValorP2 <> 0 Then intDivisor = intDivisor + 1
                            dblValorP3 = IIf(.get_TextMatrix(intContL - 3, intContC) = "", 0, .get_TextMatrix(intContL - 3, intContC))
                            If dblValorP3 <> 0 Then intDivisor = intDivisor + 1
                            If intDivisor <> 0 Then
                                dblValorAtual = ((dblValorP1 + dblValorP2 + dblValorP3) / intDivisor)
                                .set_TextMatrix(intContL, intContC, FormatNumber(dblValorAtual, IIf((intContC = 5 Or intContC = 6), 3, 0)))
                                .set_TextMatrix(intContL, 4, .get_TextMatrix(intContL - 1, 4))
                                .set_TextMatrix(intContL, 8, .get_TextMatrix(intContL - 1, 8))
                            Else
                                .set_TextMatrix(intContL, intContC, "")
                                .set_TextMatrix(intContL, 4, "")
                                .set_TextMatrix(intContL, 8, "")
                            End If
                        Next
                    End If
                Next
            End With

            With mfgDadosAA
                For intContL = 1 To .Rows - 1
                    If .get_TextMatrix(intContL, 0) = 12 And Len(Trim(.get_TextMatrix(intContL, 5))) = 0 Then
                        ' AA averages columns 5 to 8, keeping 3 decimals for the MWh columns and
                        ' none for the kW columns, and copies the season in column 9.
                        For intContC = 5 To 8
                            dblValorAtual = 0
                            intDivisor = 0
                            dblValorP1 = IIf(.get_TextMatrix(intContL - 1, intContC) = "", 0, .get_TextMatrix(intContL - 1, intContC))
                            If dblValorP1 <> 0 Then intDivisor = intDivisor + 1
                            dblValorP2 = IIf(.get_TextMatrix(intContL - 2, intContC) = "", 0, .get_TextMatrix(intContL - 2, intContC))
                            If dblValorP2 <> 0 Then intDivisor = intDivisor + 1
                            dblValorP3 = IIf(.get_TextMatrix(intContL - 3, intContC) = "", 0, .get_TextMatrix(intContL - 3, intContC))
                            If dblValorP3 <> 0 Then intDivisor = intDivisor + 1
                            If intDivisor <> 0 Then
                                dblValorAtual = ((dblValorP1 + dblValorP2 + dblValorP3) / intDivisor)
                                .set_TextMatrix(intContL, intContC, FormatNumber(dblValorAtual, IIf((intContC = 5 Or intContC = 6), 3, 0)))
                                .set_TextMatrix(intContL, 4, .get_TextMatrix(intContL - 1, 4))
                                .set_TextMatrix(intContL, 9, .get_TextMatrix(intContL - 1, 9))
                            Else
                                .set_TextMatrix(intContL, intContC, "")
                                .set_TextMatrix(intContL, 4, "")
                                .set_TextMatrix(intContL, 9, "")
                            End If
                        Next
                    End If
                Next
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CalculaUltimoMes" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first data row whose month label, class and sub-class all match, or 0 when none
    ''' does; row 0 is the header, so 0 can safely mean "not found".
    ''' </summary>
    Private Function PegaPosGrade(ByRef amfgAux As AxMSFlexGridLib.AxMSFlexGrid, ByVal astrMes As String, ByVal astrCla As String, ByVal astrDsC As String) As Integer
        Try
            Dim intPosGrade As Integer
            Dim intContL As Integer
            intPosGrade = 0
            With amfgAux
                ' Linear scan from row 1, so its cost grows with grid size and it runs once or
                ' twice for every invoice added.
                For intContL = 1 To .Rows - 1
                    If .get_TextMatrix(intContL, 1) = astrMes And .get_TextMatrix(intContL, 2) = astrCla And .get_TextMatrix(intContL, 3) = astrDsC Then
                        intPosGrade = intContL
                        ' Setting the loop counter to the last row makes Next end the loop, so the
                        ' first match is kept.
                        intContL = .Rows - 1
                    End If
                Next
            End With
            ' If the scan throws, the message is shown and the function returns 0, the default of
            ' an Integer result.
            PegaPosGrade = intPosGrade
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegaPosGrade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' Adds one invoice to the B grid: creates the whole month block for a new class/sub-class
    ''' pair, then increments the count and adds the consumption for the invoice's month.
    ''' </summary>
    Private Sub AdicionaGradeB(ByVal astrMes As String, ByVal astrCla As String, ByVal astrDsC As String, ByVal adblkWh As Double, ByVal astrOrd As String)
        Try
            Dim intSeqLin As Integer
            Dim intPosGrade As Integer
            Dim ndate As Date
            intPosGrade = 0

            With mfgDadosB
                ' Lookup is by month label, class and sub-class together, so the same sub-class in
                ' another month finds its own row within the block.
                intPosGrade = PegaPosGrade(mfgDadosB, astrMes, astrCla, astrDsC)
                If intPosGrade = 0 Then
                    intSeqLin = 1
                    ' Builds one row for every month from dtpInicio to dtpFim, e.g. January to
                    ' March gives three rows with sequences 1, 2 and 3, so every sub-class shows
                    ' each month even when it has no invoices.
                    ndate = dtpInicio.Value
                    Do While ndate <= dtpFim.Value
                        .Rows = .Rows + 1
                        intPosGrade = .Rows - 1
                        .set_TextMatrix(intPosGrade, 0, intSeqLin)
                        .set_TextMatrix(intPosGrade, 1, VB6.Format(ndate, "mm/yyyy"))
                        .set_TextMatrix(intPosGrade, 2, astrCla)
                        .set_TextMatrix(intPosGrade, 3, astrDsC)
                        ' Order key = four-digit order base plus two-digit sequence, e.g. base
                        ' 0300 and month 2 give "030002".
                        .set_TextMatrix(intPosGrade, 6, astrOrd & VB6.Format(intSeqLin, "00"))
                        intSeqLin = intSeqLin + 1
                        ' Moves to the first day of the next month: the date is rewritten as its
                        ' month's last day and one day is added, e.g. 2024-02-01 becomes
                        ' 2024-02-29 and then 2024-03-01.
                        ndate = System.DateTime.FromOADate(CDate(VB6.Format(ndate, "yyyy-mm") & "-" & CStr(moduleGlobal.UltimoDiaMes(Month(ndate), Year(ndate)))).ToOADate + 1)
                    Loop
                    ' Searches again to reach the row of the invoice's own month inside the new
                    ' block; astrMes must equal one of the "mm/yyyy" labels written above.
                    intPosGrade = PegaPosGrade(mfgDadosB, astrMes, astrCla, astrDsC)
                End If
                ' Cells are text, so an empty cell is read as 0 before adding 1 to the count.
                .set_TextMatrix(intPosGrade, 4, FormatNumber(CInt(IIf(.get_TextMatrix(intPosGrade, 4) = "", 0, .get_TextMatrix(intPosGrade, 4))) + 1, 0))
                ' Adds the consumption and rewrites the cell with 3 decimals through FormatNumber,
                ' which the next addition parses back.
                .set_TextMatrix(intPosGrade, 5, FormatNumber(CDbl(IIf(.get_TextMatrix(intPosGrade, 5) = "", 0, .get_TextMatrix(intPosGrade, 5))) + adblkWh, 3))
            End With
            ' Lets the form repaint during long runs, as this is called once per group B invoice.
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AdicionaGradeB" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Same month-block logic as AdicionaGradeB for the AC grid, without an order key; the first
    ''' value goes to column 5 and the second to column 6.
    ''' </summary>
    Private Sub AdicionaGradeAC(ByVal astrMes As String, ByVal astrCla As String, ByVal astrDsC As String, ByVal adblkWh As Double, ByVal adblkW As Double)
        Try
            Dim intSeqLin As Integer
            Dim intPosGrade As Integer
            Dim ndate As Date
            intPosGrade = 0
            With mfgDadosAC
                intPosGrade = PegaPosGrade(mfgDadosAC, astrMes, astrCla, astrDsC)

                If intPosGrade = 0 Then
                    intSeqLin = 1
                    ndate = dtpInicio.Value
                    Do While ndate <= dtpFim.Value
                        .Rows = .Rows + 1
                        intPosGrade = .Rows - 1
                        .set_TextMatrix(intPosGrade, 0, intSeqLin)
                        .set_TextMatrix(intPosGrade, 1, VB6.Format(ndate, "mm/yyyy"))
                        .set_TextMatrix(intPosGrade, 2, astrCla)
                        .set_TextMatrix(intPosGrade, 3, astrDsC)
                        intSeqLin = intSeqLin + 1

                        ndate = System.DateTime.FromOADate(CDate(VB6.Format(ndate, "yyyy-mm") & "-" & CStr(moduleGlobal.UltimoDiaMes(Month(ndate), Year(ndate)))).ToOADate + 1)
                    Loop
                    intPosGrade = PegaPosGrade(mfgDadosAC, astrMes, astrCla, astrDsC)
                End If
                ' Increments the invoice count of the matched month row.
                .set_TextMatrix(intPosGrade, 4, FormatNumber(CInt(IIf(.get_TextMatrix(intPosGrade, 4) = "", 0, .get_TextMatrix(intPosGrade, 4))) + 1, 0))
                .set_TextMatrix(intPosGrade, 5, FormatNumber(CDbl(IIf(.get_TextMatrix(intPosGrade, 5) = "", 0, .get_TextMatrix(intPosGrade, 5))) + adblkWh, 3))
                ' Column 6 accumulates with 5 decimals.
                .set_TextMatrix(intPosGrade, 6, FormatNumber(CDbl(IIf(.get_TextMatrix(intPosGrade, 6) = "", 0, .get_TextMatrix(intPosGrade, 6))) + adblkW, 5))
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AdicionaGradeAC" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' AV version: adds the invoice to columns 5 to 7 and writes the season in column 8.
    ''' </summary>
    Private Sub AdicionaGradeAV(ByVal astrMes As String, ByVal astrCla As String, ByVal astrDsC As String, ByVal adblkWhp As Double, ByVal adblkWhf As Double, ByVal adblkWf As Double, ByVal ablnSec As Boolean)
        Try
            Dim intSeqLin As Integer
            Dim intPosGrade As Integer
            Dim ndate As Date
            intPosGrade = 0

            With mfgDadosAV
                intPosGrade = PegaPosGrade(mfgDadosAV, astrMes, astrCla, astrDsC)
                If intPosGrade = 0 Then
                    intSeqLin = 1
                    ndate = dtpInicio.Value
                    Do While ndate <= dtpFim.Value
                        .Rows = .Rows + 1
                        intPosGrade = .Rows - 1
                        .set_TextMatrix(intPosGrade, 0, intSeqLin)
                        .set_TextMatrix(intPosGrade, 1, VB6.Format(ndate, "mm/yyyy"))
                        .set_TextMatrix(intPosGrade, 2, astrCla)
                        .set_TextMatrix(intPosGrade, 3, astrDsC)
                        intSeqLin = intSeqLin + 1

                        ndate = System.DateTime.FromOADate(CDate(VB6.Format(ndate, "yyyy-mm") & "-" & CStr(moduleGlobal.UltimoDiaMes(Month(ndate), Year(ndate)))).ToOADate + 1)
                    Loop
                    intPosGrade = PegaPosGrade(mfgDadosAV, astrMes, astrCla, astrDsC)
                End If
                .set_TextMatrix(intPosGrade, 4, FormatNumber(CInt(IIf(.get_TextMatrix(intPosGrade, 4) = "", 0, .get_TextMatrix(intPosGrade, 4))) + 1, 0))
                .set_TextMatrix(intPosGrade, 5, FormatNumber(CDbl(IIf(.get_TextMatrix(intPosGrade, 5) = "", 0, .get_TextMatrix(intPosGrade, 5))) + adblkWhp, 3))
                .set_TextMatrix(intPosGrade, 6, FormatNumber(CDbl(IIf(.get_TextMatrix(intPosGrade, 6) = "", 0, .get_TextMatrix(intPosGrade, 6))) + adblkWhf, 3))
                .set_TextMatrix(intPosGrade, 7, FormatNumber(CDbl(IIf(.get_TextMatrix(intPosGrade, 7) = "", 0, .get_TextMatrix(intPosGrade, 7))) + adblkWf, 5))
                ' The season is overwritten on every call, so the last invoice added to that month
                ' decides whether the row shows SECA or ÚMIDA.
                .set_TextMatrix(intPosGrade, 8, IIf(ablnSec, "SECA", "ÚMIDA"))
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AdicionaGradeAV" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' AA version: adds to columns 5 to 8 and writes the season in column 9; the two MWh sums keep
    ''' 3 decimals and the two kW sums 5.
    ''' </summary>
    Private Sub AdicionaGradeAA(ByVal astrMes As String, ByVal astrCla As String, ByVal astrDsC As String, ByVal adblkWhp As Double, ByVal adblkWhf As Double, ByVal adblkWp As Double, ByVal adblkWf As Double, ByVal ablnSec As Boolean)
        Try
            Dim intSeqLin As Integer
            Dim intPosGrade As Integer
            Dim ndate As Date
            intPosGrade = 0
            With mfgDadosAA
                intPosGrade = PegaPosGrade(mfgDadosAA, astrMes, astrCla, astrDsC)
                If intPosGrade = 0 Then
                    intSeqLin = 1
                    ndate = dtpInicio.Value
                    Do While ndate <= dtpFim.Value
                        .Rows = .Rows + 1
                        intPosGrade = .Rows - 1
                        .set_TextMatrix(intPosGrade, 0, intSeqLin)
                        .set_TextMatrix(intPosGrade, 1, VB6.Format(ndate, "mm/yyyy"))
                        .set_TextMatrix(intPosGrade, 2, astrCla)
                        .set_TextMatrix(intPosGrade, 3, astrDsC)
                        intSeqLin = intSeqLin + 1

                        ndate = System.DateTime.FromOADate(CDate(VB6.Format(ndate, "yyyy-mm") & "-" & CStr(moduleGlobal.UltimoDiaMes(Month(ndate), Year(ndate)))).ToOADate + 1)
                    Loop
                    intPosGrade = PegaPosGrade(mfgDadosAA, astrMes, astrCla, astrDsC)
                End If
                .set_TextMatrix(intPosGrade, 4, FormatNumber(CInt(IIf(.get_TextMatrix(intPosGrade, 4) = "", 0, .get_TextMatrix(intPosGrade, 4))) + 1, 0))
                .set_TextMatrix(intPosGrade, 5, FormatNumber(CDbl(IIf(.get_TextMatrix(intPosGrade, 5) = "", 0, .get_TextMatrix(intPosGrade, 5))) + adblkWhp, 3))
                .set_TextMatrix(intPosGrade, 6, FormatNumber(CDbl(IIf(.get_TextMatrix(intPosGrade, 6) = "", 0, .get_TextMatrix(intPosGrade, 6))) + adblkWhf, 3))
                .set_TextMatrix(intPosGrade, 7, FormatNumber(CDbl(IIf(.get_TextMatrix(intPosGrade, 7) = "", 0, .get_TextMatrix(intPosGrade, 7))) + adblkWp, 5))
                .set_TextMatrix(intPosGrade, 8, FormatNumber(CDbl(IIf(.get_TextMatrix(intPosGrade, 8) = "", 0, .get_TextMatrix(intPosGrade, 8))) + adblkWf, 5))
                ' Season in column 9 likewise reflects the last invoice added to the row.
                .set_TextMatrix(intPosGrade, 9, IIf(ablnSec, "SECA", "ÚMIDA"))
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AdicionaGradeAA" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Looks up the classe description for a class code and returns it, or an empty string when no
    ''' row matches or the value is null.
    ''' </summary>
    Private Function BuscaClasse(ByVal astrCod As String) As String
        Try
            Dim strDescricao As String
            Dim acds As String
            strDescricao = ""
            acds = ""
            acds = acds & "SELECT descricao FROM classe WHERE codigo = '" & EscapaSql(astrCod) & "' "
            objAtualizaBancoDados.QUERY_NAME = acds
            dtinterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dtinterno.Rows.Count > 0 Then
                For Each dr1 As DataRow In dtinterno.Rows
                    ' With more than one matching row, the last one read wins.
                    strDescricao = IIf(IsDBNull(dr1("descricao")), "", dr1("descricao"))
                Next
            End If
            BuscaClasse = strDescricao
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaClasse" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal: backslashes are doubled first and then
    ''' single quotes, e.g. a value with one backslash and one apostrophe comes out with two of
    ''' each.
    ''' </summary>
    Private Function EscapaSql(ByVal valor As Object) As String
        EscapaSql = Replace(Replace(CStr(valor), "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Lets the user pick the export folder; the trailing backslash matches what cmdExportar_Click
    ''' expects.
    ''' </summary>
    Private Sub cmdSalvarArq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvarArq.Click
        Try

            If fbdgtf.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                txtDir.Text = fbdgtf.SelectedPath & "\"

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvarArq_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Escape (27) closes the form and Enter (13) is passed to moduleGlobal.TabEnter.
    ''' </summary>
    Private Sub frmRelGtf_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            Me.Close()
        ElseIf KeyAscii = 13 Then
            moduleGlobal.TabEnter(KeyAscii, eventArgs)
        End If
        ' The key character is written back from KeyAscii, and a value of 0 marks the event
        ' handled so the key is discarded.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Loads the band grids and settings, sets both pickers to the current month, prepares the data
    ''' grids and creates the auxiliary tables.
    ''' </summary>
    Private Sub frmRelGtf_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            Dim strFaixas As String
            Dim lngTam As Short
            Dim strCaminho As String

            ' A configured value of "-1" means the key is not set, so the built-in low-income band
            ' list is used; the list is ends separated by ";", each followed by ";".
            strFaixas = Trim(CStr(moduleGlobal.GetConfig("divisao.baixarenda.gtf", Nothing, Nothing, "")))
            If strFaixas = "-1" Then
                strFaixas = "30;100;220;999999;"
            End If
            ' Major, Minor and Revision are joined as text and compared with a fixed string; on a
            ' match the low-income band list is replaced whatever was configured.
            If My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision = "09862" Then
                strFaixas = "30;100;200;999999;"
            End If
            lngTam = Len(strFaixas)
            ' An empty list leaves the band grid as designed, so no low-income band can match.
            If lngTam <> 0 Then
                Call MontaFaixas(strFaixas, mfgFxBxRenda)
            End If

            strFaixas = Trim(CStr(moduleGlobal.GetConfig("divisao.residencialnormal.gtf", Nothing, Nothing, "")))
            If strFaixas = "-1" Then
                strFaixas = "30;100;200;300;400;500;1000;999999;"
            End If

            lngTam = Len(strFaixas)
            If lngTam <> 0 Then
                Call MontaFaixas(strFaixas, mfgFxResidencial)
            End If

            ' Assigning the pickers raises ValueChanged, which snaps each value to the first of
            ' the month.
            dtpFim.Value = Now
            dtpInicio.Value = dtpFim.Value
            ' Val gives 0 for text that does not start with a number.
            iintMesSeco = Val(moduleGlobal.GetConfig("mes.ini.periodo.seco", Nothing, Nothing, ""))

            Call MontaGrades()

            ' "-1" again stands for an unset key, falling back to the application folder as the
            ' default export directory.
            strCaminho = Trim(CStr(moduleGlobal.GetConfig("dir.config", Nothing, Nothing, "")))
            If strCaminho = "-1" Then strCaminho = My.Application.Info.DirectoryPath

            txtDir.Text = strCaminho

            ' Tables are created at load so cmdImprimir_Click can clear and fill them without
            ' checking whether they exist.
            Call sCriaTabelaAuxiliar()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelGtf_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Drops the four auxiliary tables when the form closes, undoing sCriaTabelaAuxiliar.
    ''' </summary>
    Private Sub frmRelGtf_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_GTFa"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_GTFb"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_GTFc"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_GTFv"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelGtf_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    ''' <summary>
    ''' Forces the first day of the month; the text "01/mm/yyyy" is turned into a date by the
    ''' current culture, so it relies on a day-first format, and reassigning the same value raises
    ''' no further event.
    ''' </summary>
    Private Sub dtpInicio_ValueChanged(sender As Object, e As EventArgs) Handles dtpInicio.ValueChanged
        dtpInicio.Value = "01/" & VB6.Format(dtpInicio.Value, "mm/yyyy")
    End Sub


    Private Sub dtpFim_ValueChanged(sender As Object, e As EventArgs) Handles dtpFim.ValueChanged
        dtpFim.Value = "01/" & VB6.Format(dtpFim.Value, "mm/yyyy")
    End Sub

    ''' <summary>
    ''' Turns a list of band ends such as "30;100;" into grid rows (0,30) and (31,100): each band
    ''' starts one after the previous end and the first starts at 0.
    ''' </summary>
    Private Sub MontaFaixas(ByVal astrFaixa As String, ByVal amfgAux As AxMSFlexGridLib.AxMSFlexGrid)
        Try

            Dim intPos As Short
            Dim intPosFaixa As Short
            Dim intFimAnterior As Integer
            Dim intFimAtual As Integer

            With amfgAux
                .Redraw = False
                .Clear()
                .AddItem("") 'Coloca um AddItem para funcionar o .Rows = 0 abaixo
                .Rows = 0
                intFimAnterior = 0
                intFimAtual = 0
                intPos = 1
                intPosFaixa = 0
                ' Each value, including the last, must end with ";", because the end position
                ' comes from InStr for the next semicolon.
                Do While intPos <= Len(astrFaixa)
                    intPosFaixa = InStr(intPos, astrFaixa, ";")
                    ' Val reads the text between the current position and the semicolon, so "220"
                    ' gives 220 and non-numeric text gives 0.
                    intFimAtual = Val(Mid(astrFaixa, intPos, intPosFaixa - intPos))
                    .Rows = .Rows + 1
                    .set_TextMatrix(.Rows - 1, 0, intFimAnterior)
                    .set_TextMatrix(.Rows - 1, 1, intFimAtual)
                    ' The start of the next band advances only when the end is greater than the
                    ' current start, so an end that does not increase leaves the next start
                    ' unchanged.
                    If intFimAnterior < intFimAtual Then
                        intFimAnterior = intFimAtual + 1
                    End If
                    intPos = intPosFaixa + 1
                Loop
                .Redraw = True
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaFaixas" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Resets all four grids to a single header row and fixes their column layout; the column
    ''' positions set here are the ones the AdicionaGrade* routines, CalculaUltimoMes, export and
    ''' print address by number.
    ''' </summary>
    Private Sub MontaGrades()
        Try
            With mfgDadosB
                .Clear()
                .Rows = 1
                .set_TextMatrix(0, 0, "Mês")
                .set_TextMatrix(0, 1, "Ref")
                .set_TextMatrix(0, 2, "Classe")
                .set_TextMatrix(0, 3, "Sub-Classe")
                .set_TextMatrix(0, 4, "Qtde")
                .set_TextMatrix(0, 5, "MWh")
                .set_TextMatrix(0, 6, "Ord")

                .set_ColWidth(0, 375)
                .set_ColWidth(1, 735)
                .set_ColWidth(2, 1455)
                .set_ColWidth(3, 4100)
                .set_ColWidth(4, 720)
                .set_ColWidth(5, 1300)
                ' Column 6 holds the order key and has zero width, so it sorts the grid without
                ' being visible.
                .set_ColWidth(6, 0)
            End With
            With mfgDadosAC
                .Clear()
                .Rows = 1
                .set_TextMatrix(0, 0, "Mês")
                .set_TextMatrix(0, 1, "Ref")
                .set_TextMatrix(0, 2, "Classe")
                .set_TextMatrix(0, 3, "Sub-Classe")
                .set_TextMatrix(0, 4, "Qtde")
                .set_TextMatrix(0, 5, "MWh")
                .set_TextMatrix(0, 6, "kW")

                .set_ColWidth(0, 375)
                .set_ColWidth(1, 735)
                .set_ColWidth(2, 1455)
                .set_ColWidth(3, 4100)
                .set_ColWidth(4, 720)
                .set_ColWidth(5, 1300)
                .set_ColWidth(6, 1300)
            End With
            With mfgDadosAV
                .Clear()
                .Rows = 1
                .set_TextMatrix(0, 0, "Mês")
                .set_TextMatrix(0, 1, "Ref")
                .set_TextMatrix(0, 2, "Classe")
                .set_TextMatrix(0, 3, "Sub-Classe")
                .set_TextMatrix(0, 4, "Qtde")
                .set_TextMatrix(0, 5, "MWh P")
                .set_TextMatrix(0, 6, "MWh Fp")
                .set_TextMatrix(0, 7, "kW")
                .set_TextMatrix(0, 8, "Tipo")

                .set_ColWidth(0, 375)
                .set_ColWidth(1, 735)
                .set_ColWidth(2, 1455)
                .set_ColWidth(3, 4100)
                .set_ColWidth(4, 720)
                .set_ColWidth(5, 1300)
                .set_ColWidth(6, 1300)
                .set_ColWidth(7, 1300)
                .set_ColWidth(8, 1000)

            End With
            With mfgDadosAA
                .Clear()
                .Rows = 1
                .set_TextMatrix(0, 0, "Mês")
                .set_TextMatrix(0, 1, "Ref")
                .set_TextMatrix(0, 2, "Classe")
                .set_TextMatrix(0, 3, "Sub-Classe")
                .set_TextMatrix(0, 4, "Qtde")
                .set_TextMatrix(0, 5, "MWh P")
                .set_TextMatrix(0, 6, "MWh Fp")
                .set_TextMatrix(0, 7, "kW P")
                .set_TextMatrix(0, 8, "kW Fp")
                .set_TextMatrix(0, 9, "Tipo")

                .set_ColWidth(0, 375)
                .set_ColWidth(1, 735)
                .set_ColWidth(2, 1455)
                .set_ColWidth(3, 4100)
                .set_ColWidth(4, 720)
                .set_ColWidth(5, 1300)
                .set_ColWidth(6, 1300)
                .set_ColWidth(7, 1300)
                .set_ColWidth(8, 1300)
                .set_ColWidth(9, 1000)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrades" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Reads the four auxiliary tables into a DataSet with the table names the rptRelGTF report
    ''' uses, sets the company and period parameters, and opens the report viewer modally.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim odb As New ENTIDADE.entidadeEmpresa
        Dim oBD As New BLL.Repositorio.repositorioEmpresa
        Try
            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            Dim dtAuxA As DataTable
            Dim dtGtfA As DataTable
            Dim dtGtfB As DataTable
            Dim dtGtfC As DataTable
            Dim dtGtfV As DataTable
            Dim ds As DataSet
            Dim strSQL As String

            If vNomeRPT = "rptRelGTF" Then


                ' In-memory tables with the same columns as the auxiliary tables, filled row by
                ' row from each query below.
                dtGtfA = New DataTable
                dtGtfA.Columns.Add("MES", GetType(String))
                dtGtfA.Columns.Add("REF", GetType(String))
                dtGtfA.Columns.Add("QTDE", GetType(String))
                dtGtfA.Columns.Add("MWHP", GetType(String))
                dtGtfA.Columns.Add("MWHF", GetType(String))
                dtGtfA.Columns.Add("KWP", GetType(String))
                dtGtfA.Columns.Add("KWF", GetType(String))
                dtGtfA.Columns.Add("TIPO", GetType(String))
                dtGtfA.Columns.Add("CLASSE", GetType(String))
                dtGtfA.Columns.Add("SUBCLASSE", GetType(String))

                dtGtfB = New DataTable
                dtGtfB.Columns.Add("MES", GetType(String))
                dtGtfB.Columns.Add("REF", GetType(String))
                dtGtfB.Columns.Add("QTDE", GetType(String))
                dtGtfB.Columns.Add("MWH", GetType(String))
                dtGtfB.Columns.Add("CLASSE", GetType(String))
                dtGtfB.Columns.Add("SUBCLASSE", GetType(String))

                dtGtfC = New DataTable
                dtGtfC.Columns.Add("MES", GetType(String))
                dtGtfC.Columns.Add("REF", GetType(String))
                dtGtfC.Columns.Add("QTDE", GetType(String))
                dtGtfC.Columns.Add("MWH", GetType(String))
                dtGtfC.Columns.Add("KW", GetType(String))
                dtGtfC.Columns.Add("CLASSE", GetType(String))
                dtGtfC.Columns.Add("SUBCLASSE", GetType(String))

                dtGtfV = New DataTable
                dtGtfV.Columns.Add("MES", GetType(String))
                dtGtfV.Columns.Add("REF", GetType(String))
                dtGtfV.Columns.Add("QTDE", GetType(String))
                dtGtfV.Columns.Add("MWHP", GetType(String))
                dtGtfV.Columns.Add("MWHF", GetType(String))
                dtGtfV.Columns.Add("KW", GetType(String))
                dtGtfV.Columns.Add("TIPO", GetType(String))
                dtGtfV.Columns.Add("CLASSE", GetType(String))
                dtGtfV.Columns.Add("SUBCLASSE", GetType(String))

                ' The tables read here become the report's data, so their column names must match
                ' what cmdImprimir_Click inserts.
                ds = New DataSet
                strSQL = ""
                strSQL = "SELECT * FROM AUX_GTFa "
                objAtualizaBancoDados.QUERY_NAME = strSQL
                dtAuxA = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dtAuxA.Rows.Count > 0 Then
                    For Each dr3 As DataRow In dtAuxA.Rows
                        dtGtfA.Rows.Add(dr3("MES"), dr3("REF"), dr3("QTDE"), dr3("MWHP"), dr3("MWHF"), dr3("KWP"), dr3("KWF"), dr3("TIPO"), dr3("CLASSE"), dr3("SUBCLASSE"))
                    Next
                End If


                strSQL = ""
                strSQL = "SELECT * FROM AUX_GTFb "
                objAtualizaBancoDados.QUERY_NAME = strSQL
                Me.dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt1.Rows.Count > 0 Then
                    For Each dr6 As DataRow In dt1.Rows
                        dtGtfB.Rows.Add(dr6("MES"), dr6("REF"), dr6("QTDE"), dr6("MWH"), dr6("CLASSE"), dr6("SUBCLASSE"))
                    Next
                End If

                strSQL = ""
                strSQL = "SELECT * FROM AUX_GTFc "
                objAtualizaBancoDados.QUERY_NAME = strSQL
                Me.dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt2.Rows.Count > 0 Then
                    For Each dr7 As DataRow In dt2.Rows
                        dtGtfC.Rows.Add(dr7("MES"), dr7("REF"), dr7("QTDE"), dr7("MWH"), dr7("KW"), dr7("CLASSE"), dr7("SUBCLASSE"))
                    Next
                End If

                strSQL = ""
                strSQL = "SELECT * FROM AUX_GTFv "
                objAtualizaBancoDados.QUERY_NAME = strSQL
                Me.dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt3.Rows.Count > 0 Then
                    For Each dr8 As DataRow In dt3.Rows
                        dtGtfV.Rows.Add(dr8("MES"), dr8("REF"), dr8("QTDE"), dr8("MWHP"), dr8("MWHF"), dr8("KW"), dr8("TIPO"), dr8("CLASSE"), dr8("SUBCLASSE"))
                    Next
                End If

                ' Tables are renamed after being added, so the order of these Add calls fixes
                ' which data each REL_GTF* name receives.
                ds.Tables.Add(dtAuxA)
                ds.Tables(0).TableName = "REL_GTFA"
                ds.Tables.Add(dt1)
                ds.Tables(1).TableName = "REL_GTFB"
                ds.Tables.Add(dt2)
                ds.Tables(2).TableName = "REL_GTFC"
                ds.Tables.Add(dt3)
                ds.Tables(3).TableName = "REL_GTFV"

                ' Nothing is shown when all four tables are empty.
                If (ds.Tables(0).Rows.Count = 0 And ds.Tables(1).Rows.Count = 0 And ds.Tables(2).Rows.Count = 0 And ds.Tables(3).Rows.Count = 0) Then

                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The report's parameter names must match the strings used below, or
                ' SetParameterValue fails and the error handler shows the message.
                rpt = New rptRelGTF
                rpt.SetDataSource(ds)
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                ' Period text is built from the picker values, which are always the first day of
                ' their months.
                rpt.SetParameterValue("Periodo", "De: " & Me.dtpInicio.Value & " Até: " & Me.dtpFim.Value)
                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório G.T.F."
                ' ShowDialog blocks until the viewer closes; the cursor is reset afterwards.
                frmViewRelatorios.ShowDialog()

            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Drops and recreates the four auxiliary tables with all-VARCHAR columns, so numbers are
    ''' stored as the formatted text taken from the grids.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Try

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_GTFa"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            Dim acds As String
            acds = ""
            ' AUX_GTFa columns match the AA grid plus class and sub-class; each table is dropped
            ' first so a leftover table with another layout is replaced.
            acds = "create table AUX_GTFa ("
            acds = acds & "MES  VARCHAR(20),"
            acds = acds & "REF VARCHAR(20),"
            acds = acds & "QTDE VARCHAR(100),"
            acds = acds & "MWHP  VARCHAR(20),"
            acds = acds & "MWHF  VARCHAR(20),"
            acds = acds & "KWP VARCHAR(20),"
            acds = acds & "KWF VARCHAR(20),"
            acds = acds & "TIPO VARCHAR(20),"
            acds = acds & "CLASSE VARCHAR(100),"
            acds = acds & "SUBCLASSE VARCHAR(100))"

            objExecAtualizaBancoDados.QUERY_NAME = acds
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_GTFb"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            acds = ""
            acds = "create table AUX_GTFb ("
            acds = acds & "MES  VARCHAR(20),"
            acds = acds & "REF VARCHAR(20),"
            acds = acds & "QTDE VARCHAR(100),"
            acds = acds & "MWH  VARCHAR(20),"
            acds = acds & "CLASSE VARCHAR(100),"
            acds = acds & "SUBCLASSE VARCHAR(100))"

            objExecAtualizaBancoDados.QUERY_NAME = acds
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_GTFc"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            acds = ""
            acds = "create table AUX_GTFc ("
            acds = acds & "MES  VARCHAR(20),"
            acds = acds & "REF VARCHAR(20),"
            acds = acds & "QTDE VARCHAR(100),"
            acds = acds & "MWH  VARCHAR(20),"
            acds = acds & "KW  VARCHAR(100),"
            acds = acds & "CLASSE VARCHAR(100),"
            acds = acds & "SUBCLASSE VARCHAR(100))"

            objExecAtualizaBancoDados.QUERY_NAME = acds
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_GTFv"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            acds = ""
            acds = "create table AUX_GTFv ("
            acds = acds & "MES  VARCHAR(20),"
            acds = acds & "REF VARCHAR(20),"
            acds = acds & "QTDE VARCHAR(100),"
            acds = acds & "MWHP  VARCHAR(20),"
            acds = acds & "MWHF  VARCHAR(20),"
            acds = acds & "KW VARCHAR(20),"
            acds = acds & "TIPO  VARCHAR(100),"
            acds = acds & "CLASSE VARCHAR(100),"
            acds = acds & "SUBCLASSE VARCHAR(100))"

            objExecAtualizaBancoDados.QUERY_NAME = acds
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
