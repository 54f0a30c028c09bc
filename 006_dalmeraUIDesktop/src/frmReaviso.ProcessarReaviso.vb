' Turns each data row of mfgDados into a reaviso record for the date in dtpReaviso. The grid order
' is set first, then this computer's earlier rows in AUX_REL_REAVISO are deleted. Each row is then
' cut into fields and either inserted into concorte or used to update the matching concorte row,
' with a history entry for the unit. Every row also adds one line to AUX_REL_REAVISO, tagged with
' the machine name. Text fields go to repositorioBase.Executar as named parameters, while numbers
' and dates are built into the SQL text.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.OleDb
Imports MetroFramework
Imports System.Windows
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.ComponentModel

Partial Class frmReaviso
    Inherits System.Windows.Forms.Form

#Region "Processar Reaviso"
    Private Sub ProcessarReaviso()
        Try
            Dim zona As String, livro As String, conta As String, rota As String, codclas As String, sequencia As String
            Dim valor As Double, mesano As String, medidor As Integer
            Dim unidade As Integer, endereco As String, nome As String, sit_cli As String
            Dim datavenc As Date, datareav As Date, prazoreav As Date, ta As Double, situacao As String
            Dim ordimp As Integer, dataprazo As Date, deb_aut As String

            Call AjustaOrdemGrid()

            Dim i As Short

            ' Both day counts are read once before the loop. Each report row later stores one of
            ' them in `dias`, chosen by its codclas.
            dim p1Normal as Integer = GetConfig("reaviso.prazo.normal.dias", Nothing, Nothing, "")
            dim p1Tsee as Integer = GetConfig("reaviso.prazo.tsee.dias", Nothing, Nothing, "")
            dim da as string
            Dim strSQL As String

            ' Report rows are keyed by My.Computer.Name, so this clears only this machine's output
            ' from a previous run before the new rows are added.
            strSQL = "DELETE FROM AUX_REL_REAVISO" &
                     " WHERE nm_usuario = '" & My.Computer.Name & "'"
            objAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            ' Row 0 is skipped, so data rows run from 1 to Rows - 1, which matches the progress
            ' bar range set just below.
            i = 1
            With mfgDados
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows - 1, "")
                Do While i < .Rows

                    ' Column 1 is cut by position. For example, "001.02.000123" gives zona "001",
                    ' livro "02" and conta "000123".
                    zona = Mid(.TextMatrix(i, 1), 1, 3)
                    livro = Mid(.TextMatrix(i, 1), 5, 2)
                    conta = Mid(.TextMatrix(i, 1), 8, 6)
                    ' Dots are removed from the route, so "1.234" becomes "1234".
                    rota = Replace(.TextMatrix(i, 2), ".", "")
                    nome = Trim(.TextMatrix(i, 3))
                    codclas = Trim(.TextMatrix(i, 17))
                    da = Trim(.TextMatrix(i, 18))
                    ' Grid text is converted implicitly to Date, Double and Integer. Text that
                    ' cannot be converted raises an error, which ends the whole loop in the Catch.
                    datavenc = .TextMatrix(i, 4)
                    valor = .TextMatrix(i, 5)
                    mesano = Trim(.TextMatrix(i, 6))

                    medidor = .TextMatrix(i, 7)
                    unidade = .TextMatrix(i, 8)
                    endereco = .TextMatrix(i, 9)

                    situacao = .TextMatrix(i, 11)
                    sit_cli = .TextMatrix(i, 12)
                    ' An empty column 13 is taken as a TA of 0.
                    ta = IIf(.TextMatrix(i, 13) = "", 0, .TextMatrix(i, 13))
                    deb_aut = Trim(.TextMatrix(i, 14))

                    ordimp = .TextMatrix(i, 15)

                    ' "00/00/0000" is not a valid date, so it is replaced with 1/1/1900 before
                    ' conversion.
                    dataprazo = IIf(.TextMatrix(i, 16) = "00/00/0000", #1/1/1900#, .TextMatrix(i, 16))

                    datareav = dtpReaviso.Value

                    ' Adding 15 to the OLE date adds 15 days, so a reaviso date of 10/03 gives a
                    ' deadline of 25/03.
                    prazoreav = Date.FromOADate(datareav.ToOADate + 15)
                    sequencia = .TextMatrix(i, 19)
                    strSQL = ""
                    ' This anonymous object provides the values for the @ names in both statements
                    ' of this row. Its property names come from the variables, so renaming a
                    ' variable also changes its parameter name.
                    Dim valores = New With {zona, livro, conta, rota, codclas, nome, mesano, endereco, deb_aut, situacao, sit_cli, sequencia}

                    ' The else branch updates the concorte row matched by zona, livro, conta,
                    ' numnf and mesano. It rewrites only the dates and ordimp, and leaves the
                    ' other columns as they were.
                    If Not ExisteReaviso(valor, mesano, Date.MinValue, "") Then
                        strSQL = strSQL & "INSERT INTO `concorte`("
                        strSQL = strSQL & "`zona`,"
                        strSQL = strSQL & "`livro`,"
                        strSQL = strSQL & "`conta`,"
                        strSQL = strSQL & "`rota`,"
                        strSQL = strSQL & "`codclas`,"
                        strSQL = strSQL & "`nome`,"
                        strSQL = strSQL & "`numnf`,"
                        strSQL = strSQL & "`mesano`,"
                        strSQL = strSQL & "`datareav`,"
                        strSQL = strSQL & "`prazoreav`,"
                        strSQL = strSQL & "`sit`,"
                        strSQL = strSQL & "`cons_id`,"
                        strSQL = strSQL & "`unid_id`,"
                        strSQL = strSQL & "`ta`,"
                        strSQL = strSQL & "`situacao`,"
                        strSQL = strSQL & "`endereco`,"
                        strSQL = strSQL & "`medidor`,"
                        strSQL = strSQL & "`datavenc`,"
                        strSQL = strSQL & "`valor`, "
                        strSQL = strSQL & "`ap_saude`, "
                        strSQL = strSQL & "`ordimp`, `dataprazo`) VALUES("
                        strSQL = strSQL & "@zona, "
                        strSQL = strSQL & "@livro, "
                        strSQL = strSQL & "@conta, "
                        strSQL = strSQL & "@rota, "
                        strSQL = strSQL & "@codclas, "
                        strSQL = strSQL & "@nome, "
                        ' The grid value from column 5 is what goes into numnf, here and in the
                        ' WHERE of the update.
                        strSQL = strSQL & " " & valor & ", "
                        strSQL = strSQL & "@mesano, "
                        strSQL = strSQL & "'" & VB6.Format(datareav, "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "'" & VB6.Format(prazoreav, "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "'R', "
                        strSQL = strSQL & " " & medidor & ", "
                        strSQL = strSQL & " " & unidade & ", "
                        strSQL = strSQL & "@endereco, "
                        strSQL = strSQL & "@deb_aut, "
                        strSQL = strSQL & "@situacao, "
                        strSQL = strSQL & "@sit_cli, "
                        strSQL = strSQL & "'" & VB6.Format(datavenc, "yyyy-MM-dd") & "', "
                        ' A comma decimal separator is swapped for a dot so the literal stays one
                        ' SQL number. For example, 12,5 becomes 12.5.
                        strSQL = strSQL & " " & Replace(ta, ",", ".") & ", "
                        ' Only the exact text "N" gives 0. Any other value, including empty, gives
                        ' 1.
                        strSQL = strSQL & " " & IIf(da = "N", 0, 1) & ", "
                        strSQL = strSQL & " " & ordimp & ", "
                        strSQL = strSQL & "'" & VB6.Format(dataprazo, "yyyy-MM-dd") & "') "

                        ' The third character of the address is passed along with the unit. The
                        ' history text says "EMITIDO" for a new record and "REEMITIDO" for one
                        ' that already existed.
                        Call AtualizaHistoricoUnidade(unidade, Mid(endereco, 3, 1), "EMITIDO REAVISO DA FATURA: " & valor & " " & mesano & " EM: " & Format(datareav, "dd/MM/yyyy"))
                    Else

                        strSQL = strSQL & "UPDATE `concorte` "
                        strSQL = strSQL & "   SET `concorte`.`prazoreav` = '" & VB6.Format(prazoreav, "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "       `concorte`.`datareav`  = '" & VB6.Format(datareav, "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "       `concorte`.`dataprazo`  = '" & VB6.Format(dataprazo, "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "       `concorte`.`ordimp`  = " & ordimp & " "
                        strSQL = strSQL & " WHERE `concorte`.`zona`  = @zona "
                        strSQL = strSQL & "   AND `concorte`.`livro` = @livro "
                        strSQL = strSQL & "   AND `concorte`.`conta` = @conta "
                        strSQL = strSQL & "   AND `concorte`.`numnf` = " & valor & " "
                        strSQL = strSQL & "   AND `concorte`.`mesano` = @mesano "

                        Call AtualizaHistoricoUnidade(unidade, Mid(endereco, 3, 1), "REEMITIDO REAVISO DA FATURA: " & valor & " " & mesano & " EM: " & Format(datareav, "dd/MM/yyyy"))

                    End If

                    ' Runs whichever statement was built above, the insert or the update.
                    repositorioBase.Executar(strSQL, valores)

                    strSQL = ""
                    strSQL = strSQL & "INSERT INTO `AUX_REL_REAVISO`("
                    strSQL = strSQL & "`nm_usuario`,"
                    strSQL = strSQL & "`zona`,"
                    strSQL = strSQL & "`livro`,"
                    strSQL = strSQL & "`conta`,"
                    strSQL = strSQL & "`rota`,"
                    strSQL = strSQL & "`sequencia`,"
                    strSQL = strSQL & "`nome`,"
                    strSQL = strSQL & "`numnf`,"
                    strSQL = strSQL & "`mesano`,"
                    strSQL = strSQL & "`DATAREAV`,"
                    strSQL = strSQL & "`sit`,"
                    strSQL = strSQL & "`cons_id`,"
                    strSQL = strSQL & "`unid_id`,"
                    strSQL = strSQL & "`ta`,"
                    strSQL = strSQL & "`situacao`,"
                    strSQL = strSQL & "`endereco`,"
                    strSQL = strSQL & "`medidor`,"
                    strSQL = strSQL & "`DATAVENC`,"
                    strSQL = strSQL & "`valor`, "
                    strSQL = strSQL & "`ordimp`,"
                    strSQL = strSQL & "`codclas`,"
                    strSQL = strSQL & "`dias`) VALUES("
                    ' The machine name is written as plain text so the DELETE at the start of the
                    ' next run finds these rows.
                    strSQL = strSQL & "'" & My.Computer.Name & "', "
                    strSQL = strSQL & "@zona, "
                    strSQL = strSQL & "@livro, "
                    strSQL = strSQL & "@conta, "
                    strSQL = strSQL & "@rota, "
                    strSQL = strSQL & "@sequencia, "
                    strSQL = strSQL & "@nome, "
                    strSQL = strSQL & " " & valor & ", "
                    strSQL = strSQL & "@mesano, "
                    ' Report dates use dd/MM/yyyy, while the concorte statements use yyyy-MM-dd.
                    strSQL = strSQL & "'" & VB6.Format(datareav, "dd/MM/yyyy") & "', "
                    strSQL = strSQL & "'R', "
                    strSQL = strSQL & " " & medidor & ", "
                    strSQL = strSQL & " " & unidade & ", "
                    strSQL = strSQL & "@endereco, "
                    strSQL = strSQL & "@deb_aut, "
                    strSQL = strSQL & "@situacao, "
                    strSQL = strSQL & "@sit_cli, "
                    strSQL = strSQL & "'" & VB6.Format(datavenc, "dd/MM/yyyy") & "', "
                    strSQL = strSQL & " " & Replace(ta, ",", ".") & ", "
                    strSQL = strSQL & " " & ordimp & ", "
                    strSQL = strSQL & "@codclas, "
                    ' Classes 9102, 9104, 9105 and 9106 get the day count from
                    ' reaviso.prazo.tsee.dias. Every other class gets reaviso.prazo.normal.dias.
                    If codclas = "9102" Or codclas = "9104" Or codclas = "9105" Or codclas = "9106" Then
                        strSQL = strSQL & " " & p1Tsee & ") "
                    Else
                        strSQL = strSQL & " " & p1Normal & ") "
                    End If

                    repositorioBase.Executar(strSQL, valores)

                    ' Advances the bar by one row. DoEvents lets the form repaint and handle input
                    ' while the loop runs.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    i = i + 1
                    System.Windows.Forms.Application.DoEvents()
                Loop
            End With
        Catch ex As Exception
            ' Rows processed before the error have already been sent to the database. The
            ' remaining rows are not processed.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ProcessarReaviso" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
