' Brings each `concorte` row in line with its matching `nf` row. When the process button is
' clicked, it reads every pair joined on `numnf` and `mesano` whose `concorte` situation is not
' 'P' or 'X' and whose `nf` flag is 'P' or 'C'. An 'P' flag copies 'P' and the `nf` payment date
' into `concorte`, and a 'C' flag sets 'X' with a zeroed date. The Load handler must run first,
' because it sets the fallback date used for null payment dates. Progress is reported through
' BarraProgresso once per row, and Enter and Escape are routed by the KeyPress handler.
Option Strict Off
Option Explicit On

Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmBaixaReavisos
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Set to Now on Load and written as the payment date when `nf_datapag` is null.
    ''' </summary>
    Dim idteBase As Date
	
    ''' <summary>
    ''' Entity and repository used for the SELECT; `dt` keeps its result rows.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Dim dt As DataTable
	
    ''' <summary>
    ''' Separate entity carries each UPDATE text, so the SELECT entity's query is never overwritten
    ''' inside the loop.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    Private Sub cmdProcessa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessa.Click
        Try
            Dim lngNumnf As Double
            Dim strMesAno As String
            Dim dteDtpago As Date
            Dim strQuery As String
            Dim strSit As String

            ' Both buttons stay disabled for the whole run and are re-enabled after it and in the
            ' Catch.
            cmdFechar.Enabled = False
            cmdProcessa.Enabled = False

            lblInfo.Text = " Aguarde buscando reavisos... "
            lblInfo.Refresh()

            strQuery = ""
            strQuery = strQuery & "SELECT " & vbCrLf
            strQuery = strQuery & "       `concorte`.`numnf`  AS concorte_numnf, " & vbCrLf
            strQuery = strQuery & "       `concorte`.`mesano` AS concorte_mesano, " & vbCrLf
            strQuery = strQuery & "       `concorte`.`sit`    AS concorte_sit, " & vbCrLf
            strQuery = strQuery & "       `nf`.`mesano_ref`   AS nf_mesano_ref, " & vbCrLf
            strQuery = strQuery & "       `nf`.`mesano`       AS nf_mesano, " & vbCrLf
            strQuery = strQuery & "       `nf`.`numnf`        AS nf_numnf, " & vbCrLf
            strQuery = strQuery & "       `nf`.`flgst`        AS nf_flgst, " & vbCrLf
            strQuery = strQuery & "       `nf`.`datapag`      AS nf_datapag " & vbCrLf
            strQuery = strQuery & "  FROM `concorte`, `nf` " & vbCrLf
            strQuery = strQuery & " WHERE `concorte`.`numnf`  = nf.numnf " & vbCrLf
            strQuery = strQuery & "   AND `concorte`.`mesano` = nf.mesano " & vbCrLf
            strQuery = strQuery & "" & vbCrLf
            ' Rows already set to 'P' or 'X' by an earlier run are excluded, so a repeat run only
            ' touches pending rows.
            strQuery = strQuery & "   AND `concorte`.`sit` NOT IN('P','X') " & vbCrLf
            strQuery = strQuery & "   AND `nf`.`flgst` IN('P','C') "

            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                ' BarraProgresso is called once with the total row count before the loop and once
                ' per row with 1 after that row is handled.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count)
                For Each dr As DataRow In dt.Rows
                    ' Null fallbacks are 0 for the number, "00/0000" for the month and "" for the
                    ' flag, and a blank flag matches neither branch.
                    lngNumnf = (IIf(IsDBNull(dr("nf_numnf")) = True, 0, dr("nf_numnf")))
                    strMesAno = Trim(IIf(IsDBNull(dr("nf_mesano")) = True, "00/0000", dr("nf_mesano")))
                    ' A null payment date becomes the load time, written as yyyy-MM-dd, so its
                    ' time part is dropped.
                    dteDtpago = IIf(IsDBNull(dr("nf_datapag")) = True, idteBase, dr("nf_datapag"))
                    strSit = Trim(IIf(IsDBNull(dr("nf_flgst")) = True, "", dr("nf_flgst")))
                    If strSit = "P" Then
                        strQuery = ""
                        strQuery = strQuery & "UPDATE `concorte` " & vbCrLf
                        strQuery = strQuery & "   SET `sit` = 'P', " & vbCrLf
                        strQuery = strQuery & "       `datapag` = '" & VB6.Format(dteDtpago, "yyyy-MM-dd") & "' " & vbCrLf
                        strQuery = strQuery & " WHERE `numnf` =" & lngNumnf & " " & vbCrLf
                        ' Backslashes and single quotes in `mesano` are doubled before quoting, so
                        ' "01/2020" passes unchanged; `numnf` is concatenated as a bare number.
                        strQuery = strQuery & "   AND `mesano` ='" & Replace(Replace(strMesAno, "\", "\\"), "'", "''") & "' "

                        objExecAtualizaBancoDados.QUERY_NAME = strQuery
                        repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    ElseIf strSit = "C" Then
                        strQuery = ""
                        strQuery = strQuery & "UPDATE `concorte` " & vbCrLf
                        strQuery = strQuery & "   SET `sit` = 'X', " & vbCrLf
                        ' The 'C' branch clears the payment date to the zero date instead of
                        ' copying `nf_datapag`.
                        strQuery = strQuery & "       `datapag` = '0000-00-00' " & vbCrLf
                        strQuery = strQuery & " WHERE `numnf` =" & lngNumnf & " " & vbCrLf
                        strQuery = strQuery & "   AND `mesano` ='" & Replace(Replace(strMesAno, "\", "\\"), "'", "''") & "' "

                        objExecAtualizaBancoDados.QUERY_NAME = strQuery
                        repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    End If
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0)
                Next dr

                MsgBox("Processo finalizado.", MsgBoxStyle.Information, "Mensagem do Sistema")
            Else
                MsgBox("Não foram encontrados reavisos com problema.", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                lblInfo.Text = ""
                lblInfo.Refresh()
            End If

            cmdFechar.Enabled = True
            cmdProcessa.Enabled = True
        Catch excecao As Exception
            cmdFechar.Enabled = True
            cmdProcessa.Enabled = True
            ' Any failure ends the loop at that row, and rows updated before it keep their
            ' changes.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub frmBaixaReavisos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            ' Enter (13) is handed to TabEnter and Escape (27) closes the form through the close
            ' button handler.
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii = 27 Then
                Call cmdFechar_Click(cmdFechar, New System.EventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            ' A key code of 0 is marked handled, so the form consumes that keystroke.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub frmBaixaReavisos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        idteBase = Now
    End Sub
End Class
