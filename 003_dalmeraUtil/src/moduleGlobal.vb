' Shared helpers: a configuration lookup that converts stored text according to its declared type,
' and a process-wide numbered log buffer that LimparLog resets, AdicionarLog appends to and
' ObterLog reads back.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports System.Data.SqlClient
Imports System.Text

Module moduleGlobal

    ''' <summary>
    ''' This is module-level state shared by every caller in the process; _idLog holds the number
    ''' the next entry will get.
    ''' </summary>
    Private _logs As New StringBuilder()
    Private _idLog As Integer = 1

    Public Function GetConfig(pParametro As String, Optional pRetornoPadrao As Object = Nothing, Optional pBanco_Dados As String = Nothing, Optional pTabela As String = "") As Object
        Dim objConfiguracoes As New ENTIDADE.entidadeConfiguracoes
        objConfiguracoes.NOME = pParametro
        Dim repositorioConfiguracoes As New dalmera.BLL.Repositorio.repositorioConfiguracoes
        Dim objDatatable As Object = repositorioConfiguracoes.Select(objConfiguracoes)
        ' Only the first returned row is used, and its TIPO decides the conversion; for example,
        ' TIPO "Número Inteiro" with VALOR "30" returns the Integer 30. For Boolean, only "True"
        ' or "TRUE" give True, so "true" gives False.
        If objDatatable.Count <> 0 Then
            For Each item As entidadeConfiguracoes In objDatatable
                Select Case item.TIPO
                    Case "String"
                        Return item.VALOR
                    Case "Número Inteiro"
                        Return Convert.ToInt32(item.VALOR)
                    Case "Número Real"
                        Return Convert.ToDouble(item.VALOR)
                    Case "Boolean", "BOOLEAN"
                        Return IIf(item.VALOR = "True" Or item.VALOR = "TRUE", True, False)
                    Case Else
                        Return item.VALOR
                End Select
            Next
        Else
            ' When no row matches, the caller's default is returned, otherwise String.Empty, not
            ' Nothing.
            If pRetornoPadrao IsNot Nothing Then
                Return pRetornoPadrao
            Else
                Return String.Empty
            End If
        End If
        Return Nothing
    End Function

    Public Sub AdicionarLog(log As String)
        ' Blank entries are dropped without using a number, so "a", "", "b" become "1. a" and "2.
        ' b".
        If Not String.IsNullOrWhiteSpace(log) Then
            _logs.AppendLine($"{_idLog}. {log}")
            _idLog += 1
        End If
    End Sub

    Public Function ObterLog() As String
        Return _logs.ToString()
    End Function

    Public Sub LimparLog()
        _logs.Clear()
        _idLog = 1
    End Sub

End Module
