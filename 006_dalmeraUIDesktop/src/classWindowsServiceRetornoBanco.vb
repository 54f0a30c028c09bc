' Runs one bank-return pass and records it in the services table: a row marked not executed is
' inserted, its id is read back, today's Sicoob files are downloaded and imported, and the row is
' updated as executed.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Public Class classWindowsServiceRetornoBanco
    Public Sub RetornoBancos()
        Dim dt As New DataTable
        Dim intId As Integer = 0
        Dim RetornoBanco As classGlobalRetornoBanco = Nothing
        Dim ObjRetornoSicoob As entidadeRetornoSicoob = Nothing
        Dim objServicos As entidadeServicos = Nothing
        Dim objRepositorioServicos As repositorioServicos = Nothing

        Try

            RetornoBanco = New classGlobalRetornoBanco
            ObjRetornoSicoob = New entidadeRetornoSicoob
            objServicos = New entidadeServicos
            objRepositorioServicos = New repositorioServicos

            objServicos.IDSERVICO = 1 'Retorno Bancos
            objServicos.NOME = "Serviço Retorno Bancos"
            ' Converting through ToShortDateString drops the time and gives today at midnight; the
            ' same value then finds the row just inserted.
            objServicos.DATA = Convert.ToDateTime(Date.Now.ToShortDateString)
            objServicos.EXECUTADO = False
            objRepositorioServicos.Insert(objServicos)

            dt = objRepositorioServicos.Select_1(objServicos)

            If dt.Rows.Count = 1 Then
                ' The first column of the single matching row is taken as the id. If the lookup
                ' does not return exactly one row, intId stays 0 and the final update uses ID 0.
                intId = Convert.ToInt32(dt.Rows(0).ItemArray(0).ToString)
            End If

            Dim strBancosRetorno As String = "SICOOB"
            Dim arrBancosRetorno As String() = strBancosRetorno.Split(";"c)

            For Each Banco As String In arrBancosRetorno
                If Banco = "SICOOB" Then
                    ObjRetornoSicoob.DATAINICIO = Convert.ToDateTime(Date.Now.ToShortDateString)
                    ObjRetornoSicoob.DATAFIM = Convert.ToDateTime(Date.Now.ToShortDateString)
                    ' RetornoSicoob and ImportacaoArquivoRetornoSicoob catch their own errors, so
                    ' the run is still marked executed. A Nothing result skips the import.
                    Dim strArquivosRetorno As String = RetornoBanco.RetornoSicoob(ObjRetornoSicoob)

                    If Not String.IsNullOrWhiteSpace(strArquivosRetorno) Then
                        RetornoBanco.ImportacaoArquivoRetornoSicoob(strArquivosRetorno)
                    End If
                End If
            Next

            objServicos.ID = intId
            objServicos.EXECUTADO = True
            objRepositorioServicos.Update(objServicos)

        Catch ex As Exception
            ' Only errors raised directly in this routine land here, and they leave EXECUTADO
            ' False.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RetornoBancos - Serviço" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
