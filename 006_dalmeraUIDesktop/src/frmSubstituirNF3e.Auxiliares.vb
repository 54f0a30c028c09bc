' Supports the NF3e substitution form with helpers that fill the substitution-reason list, test an
' e-mail pattern, extract a value from a semicolon-separated reference string, classify typed
' characters for numeric entry, and close the form. Several helpers catch errors silently and fall
' back to a default result.
Imports System.Text.RegularExpressions
Imports dalmera.BusinessLayer.ControleArquivo
Imports dalmera.Util
Imports dalmera.Util.Compartilhar

Partial Public Class frmSubstituirNF3e
    Inherits System.Windows.Forms.Form

    Public WithEvents fmeGrupo As GroupBox
    Public WithEvents opbGrupoA As RadioButton
    Public WithEvents opbGrupoB As RadioButton
    Public WithEvents fmeReferencia As GroupBox
    Public WithEvents dtpMesAno As DateTimePicker
    Public WithEvents lblMesAno As Label
    Public WithEvents txtNF3e As TextBox
    Public WithEvents btnDiretorio As Button
    Public WithEvents frameDados1 As Panel

    Private Sub CarregarMotivoSubstituicao()
        Try
            cboMotivoSubstituicao.Items.Clear()

            ' Format pads each code to two digits, giving "01 - ..." through "05 - ...".
            cboMotivoSubstituicao.Items.Add(Format(1, "00") + " - Erro de Leitura")
            cboMotivoSubstituicao.Items.Add(Format(2, "00") + " - Erro de Preço ou Erro de Tarifa")
            cboMotivoSubstituicao.Items.Add(Format(3, "00") + " - Decisão Judicial")
            cboMotivoSubstituicao.Items.Add(Format(4, "00") + " - Erro Cadastral")
            cboMotivoSubstituicao.Items.Add(Format(5, "00") + " - Erro de Tributação")
        Catch ex As Exception

        End Try
    End Sub

    Public Function ValidadorEmail(ByVal enderecoEmail As String) As Boolean
        Try
            Dim validar As String = "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
            'Instancia-se um Match com a classe Regex
            Dim match As Match = Regex.Match(enderecoEmail, validar)
            'Se o Match encontrado for sucesso siguinifica que o email é valido, caso o contrario é inválido.
            If (match.Success) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Walks elements shaped id?...$value; starting from the first occurrence of astrBusca.
    ''' Example: AB?x$12;CD?y$34; with key CD takes CD?y$34, finds ? at 3 and $ at 5, and returns
    ''' 34.
    ''' </summary>
    Public Function BuscaRefItemLocal(ByVal astrTexto As String, ByVal astrBusca As String, Optional ByVal astrProximo As Integer = Nothing) As String
        Try

            BuscaRefItemLocal = ""

            ' Int16 positions overflow past 32767 characters, and the catch then returns the
            ' result found so far.
            Dim iPosInicio As Int16, iPosFinal As Int16
            Dim iPosRef As Int16, iPosRefI As Int16
            Dim MyElemento As String
            Dim strId As String
            Dim strBusca As String

            iPosInicio = 1

            iPosInicio = InStr(iPosInicio, astrTexto, astrBusca, vbBinaryCompare)

            If iPosInicio > 0 Then
                While iPosInicio <= Len(astrTexto)
                    ' A missing semicolon here, or a missing ? below, makes Mid or Left fail, and
                    ' the catch ends the scan.
                    iPosFinal = InStr(iPosInicio, astrTexto, ";", vbBinaryCompare)
                    MyElemento = Mid(astrTexto, iPosInicio, iPosFinal - iPosInicio)
                    iPosRef = InStr(1, MyElemento, "?", vbBinaryCompare)
                    iPosRefI = InStr(1, MyElemento, "$", vbBinaryCompare)
                    strId = Strings.Left(MyElemento, iPosRef - 1)
                    strBusca = Strings.Left(strId, Len(astrBusca))
                    If strBusca = astrBusca Then
                        If iPosRefI > 0 Then
                            ' The length mixes whole-text and element positions (16-1-3=12 in the
                            ' example), and Mid clips it to the element end.
                            BuscaRefItemLocal = Mid(MyElemento, iPosRefI + 1, iPosFinal - 1 - iPosRef)
                        Else
                            ' A matching id without $ clears any earlier result.
                            BuscaRefItemLocal = String.Empty
                        End If
                    End If
                    ' When astrProximo is 1 the scan stops at the first non-empty result;
                    ' otherwise the last matching element wins.
                    If BuscaRefItemLocal <> String.Empty And astrProximo = 1 Then
                        Exit While
                    End If
                    iPosInicio = iPosFinal + 1
                End While
            End If

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns True for a rejected character: any non-digit other than comma and backspace, or a
    ''' second comma. The And mixes a Boolean with InStr's position.
    ''' </summary>
    Public Function SoNumeros(ByVal pstrChar As Char,
                ByVal oTextBox As TextBox) As Boolean
        If Convert.ToString(pstrChar) = "," And InStr(oTextBox.Text, ",") Then
            Return True
        ElseIf Convert.ToString(pstrChar) <> "," And pstrChar <> vbBack Then
            Return IIf(IsNumeric(pstrChar), False, True)
        Else
            Return False
        End If

    End Function

    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' lClose already reports its own errors.
    ''' </summary>
    Private Sub btnFechar_Click(sender As Object, e As EventArgs)
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btnFechar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
