Imports System.Windows
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Util

Public Class FrmImportaLeiturasGrupoA

    Dim istrNmArq As String

    ''' <summary>
    ''' dt receives the meter lookup rows, and dt3 receives the rows of the existing-reading check.
    ''' </summary>
    Dim dt As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable

    ''' <summary>
    ''' Each entity/repository pair carries its SQL in QUERY_NAME: the first pair runs SELECTs
    ''' through Consultar, and the second runs the final INSERT or UPDATE through Execute.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Copies the dialog's FileName into txtArquivo, which is the path cmdImporta_Click opens.
    ''' </summary>
    Private Sub MontaNomeArquivo()
        Dim strUF As String

        Try
            txtArquivo.Text = dialArqOpen.FileName

        Catch erro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaNomeArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub FrmImportaLeiturasGrupoA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' The path is copied whatever the dialog returns.
    ''' </summary>
    Private Sub cmdArquivo_Click_1(sender As Object, e As EventArgs) Handles cmdArquivo.Click
        Try
            dialArqOpen.ShowDialog()
            MontaNomeArquivo()

        Catch erro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets all four controls to one state: False before the import and True after its Try block.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        dtpPeriodo.Enabled = ablnModo
        cmdArquivo.Enabled = ablnModo
        cmdImporta.Enabled = ablnModo
        cmdFechar.Enabled = ablnModo
    End Sub

    Private Sub cmdImporta_Click(sender As Object, e As EventArgs) Handles cmdImporta.Click
        ' Disables the period, file and close controls while the file is imported.
        LigDes(False)

        Try
            ' FreeFile gives a free file number for FileOpen, EOF and LineInput. An empty or
            ' missing path throws here and goes to the Catch, so nothing is saved.
            Dim lngArq As Integer = FreeFile()
            FileOpen(lngArq, txtArquivo.Text, OpenMode.Input)

            Dim total As Long
            Dim linha As String
            Dim registro As Object
            Dim strComando As String

            Dim lngIdConsum As Double
            Dim lngIdUnid As Integer
            Dim strZlc As String
            Dim strZona As String
            Dim strLivro As String
            Dim strConta As String
            Dim strCPFCNPJConsum As String
            Dim strConsumP As Object
            Dim strConsumFP As Object
            Dim strKVarH As Object
            Dim strKVarhFP As Object
            Dim strDemandaP As Object
            Dim strDemandaFP As Object
            Dim strNumeroMedidor As Object
            Dim strNumeroMedidorFP As Object
            Dim blnExisteLeitura As Boolean

            Dim intContReg As Integer

            ' BarraProgresso is called once with 0 and total before the loop, then with 1 after
            ' each line read.
            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, total, "")

            intContReg = 1
            Do While Not EOF(lngArq)
                'Leitura do arquivo
                linha = LineInput(lngArq)
                ' Mid positions below count from the trimmed line, so any leading spaces shift every
                ' fixed-width field.
                linha = Trim(linha)

                registro = Mid(linha, 1, 8)
                If intContReg = 1 Then
                    strComando = ""
                    strComando = strComando & "SELECT A.Zona, A.Livro, A.Conta, B.cpf_cnpj, A.kwh_reverso_res_p, A.kwh_reverso_res_fp, A.CONS_ID, A.ID  "
                    strComando = strComando & "  FROM `uc_faturamento` A inner join CONSUM B ON(A.CONS_ID = B.CONSREG)"
                    strComando = strComando & "  WHERE `idmedidor` = '" & CInt(registro) & "' "
                    objAtualizaBancoDados.QUERY_NAME = strComando
                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                    If dt.Rows.Count > 0 Then
                        ' With several matches the last row wins; with none, the IDs stay 0 and the
                        ' reading is still saved under id 0.
                        For Each dr As DataRow In dt.Rows
                            ' A DBNull column becomes "" for the text fields and 0 for the two
                            ' ids.
                            strZona = IIf(IsDBNull(dr("Zona")), "", dr("Zona"))
                            strLivro = IIf(IsDBNull(dr("Livro")), "", dr("Livro"))
                            strConta = IIf(IsDBNull(dr("Conta")), "", dr("Conta"))
                            strCPFCNPJConsum = IIf(IsDBNull(dr("cpf_cnpj")), "", dr("cpf_cnpj"))
                            lngIdUnid = IIf(IsDBNull(dr("id")), 0, dr("id"))
                            lngIdConsum = IIf(IsDBNull(dr("CONS_ID")), 0, dr("CONS_ID"))
                        Next
                    End If
                End If
                If intContReg = 4 Then
                    strConsumP = Mid(linha, 248, 12)
                    strConsumFP = Mid(linha, 266, 12)

                    strKVarH = Mid(linha, 260, 6)
                    strKVarhFP = Mid(linha, 278, 12)
                End If
                If intContReg = 5 Then
                    strDemandaP = Mid(linha, 13, 5)
                    strDemandaFP = Mid(linha, 25, 5)

                    strNumeroMedidor = Mid(linha, 18, 7)
                    strNumeroMedidorFP = Mid(linha, 30, 7)
                End If

                intContReg = intContReg + 1

                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
            Loop
            FileClose(lngArq)

            ' The check uses the same key pair as the WHERE of the UPDATE: the consumer id and the
            ' picker's text.
            blnExisteLeitura = False
            strComando = ""
            strComando = strComando & "SELECT "
            strComando = strComando & "       `id_consumidor`, "
            strComando = strComando & "       `mesano` "
            strComando = strComando & "  FROM `leitura` "
            strComando = strComando & " WHERE `mesano` = '" & dtpPeriodo.Text & "' "
            strComando = strComando & "   AND `id_consumidor` = " & lngIdConsum & " "
            objAtualizaBancoDados.QUERY_NAME = strComando
            dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            blnExisteLeitura = dt3.Rows.Count > 0

            ' INSERT and UPDATE share the same SET list, which relies on MySQL accepting INSERT ...
            ' SET.
            If blnExisteLeitura Then
                strComando = "UPDATE "
            Else
                strComando = "INSERT INTO "
            End If
            strComando = strComando & "`leitura` SET "
            strComando = strComando & "id_consumidor = " & lngIdConsum & ", "
            ' Zona, livro and conta are joined with no separator. For example, "01", "002" and "3"
            ' give "010023".
            strComando = strComando & "zlc= '" & TextoSql(strZona & strLivro & strConta) & "', "
            strComando = strComando & "consumo_p= '" & TextoSql(strConsumP) & "',"
            strComando = strComando & "consumo_fp= '" & TextoSql(strConsumFP) & "',"
            strComando = strComando & "demanda_p= '" & TextoSql(strDemandaP) & "',"
            strComando = strComando & "demanda_fp= '" & TextoSql(strDemandaFP) & "',"
            ' mesano is the picker's text (MM/yyyy), as Grupo A Cálculo reads it.
            strComando = strComando & "mesano= '" & dtpPeriodo.Text & "', "
            strComando = strComando & "kvarh= '" & TextoSql(strKVarH) & "', "
            strComando = strComando & "kvarh_fp= '" & TextoSql(strKVarhFP) & "', "
            strComando = strComando & "id_unid= " & lngIdUnid & ", "
            ' anomes is the month as yyyyMM, e.g. September 2022 gives 202209.
            strComando = strComando & "anomes= " & Format(dtpPeriodo.Value, "yyyyMM") & "" & ""

            ' Only an update gets a WHERE, built from the same key as the existence check.
            If blnExisteLeitura Then
                strComando = strComando & " WHERE `id_consumidor` = " & lngIdConsum & " "
                strComando = strComando & "   AND `mesano`       = '" & dtpPeriodo.Text & "' "

            End If

            ' The statement goes through the second entity, so the query left in
            ' objAtualizaBancoDados is not overwritten.
            objExecAtualizaBancoDados.QUERY_NAME = strComando
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
        Catch erro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImporta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' LigDes runs after the Catch, so the controls come back whether the import succeeded or
        ' not.
        LigDes(True)

    End Sub

    ''' <summary>
    ''' Converts the value to text (Nothing gives ""), then doubles each backslash and each single
    ''' quote. For example, O'Brien becomes O''Brien and a\b becomes a\\b.
    ''' </summary>
    Private Function TextoSql(ByVal valor As Object) As String
        Return Convert.ToString(valor).Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub cmdFechar_Click_1(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

End Class
