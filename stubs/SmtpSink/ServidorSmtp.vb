' Stand-in for the mail server (SMTP sink): listens on 127.0.0.1, answers the SMTP dialogue (EHLO/HELO,
' AUTH PLAIN and LOGIN taking any login, MAIL, RCPT, DATA, RSET, NOOP, QUIT; no STARTTLS) and keeps each
' message as <folder>/<time>-<n>.eml, its envelope in X-Envelope-From/X-Envelope-To lines on top.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' RCPT is accepted even when no MAIL FROM came before it, and DATA then saves the message with an
''' empty X-Envelope-From; a standard SMTP server answers 503 to RCPT before MAIL.
''' </summary>
Public Class ServidorSmtp

    Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
    Private ReadOnly _porta As Integer
    Private _escuta As TcpListener
    Private _contador As Integer

    Public Sub New(porta As Integer, pasta As String)
        _porta = porta
        Me.Pasta = Path.GetFullPath(pasta)
    End Sub

    Public ReadOnly Property Pasta As String

    Public Sub Iniciar()
        Directory.CreateDirectory(Pasta)
        _escuta = New TcpListener(IPAddress.Loopback, _porta)
        _escuta.Start()
        Dim laco As New Thread(AddressOf Aceitar) With {.IsBackground = True}
        laco.Start()
    End Sub

    Public Sub Parar()
        _escuta.Stop()
    End Sub

    Private Sub Aceitar()
        Try
            Do
                Dim cliente = _escuta.AcceptTcpClient()
                Dim sessao As New Thread(Sub() Atender(cliente)) With {.IsBackground = True}
                sessao.Start()
            Loop
        Catch ex As SocketException
            ' Parar fechou a escuta.
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub Atender(cliente As TcpClient)
        Using cliente
            Dim fluxo = cliente.GetStream()
            ' Latin-1 keeps every byte of the message as it came.
            Dim leitor As New StreamReader(fluxo, Latin1)
            Dim escritor As New StreamWriter(fluxo, Latin1) With {.NewLine = vbCrLf, .AutoFlush = True}
            Dim remetente As String = ""
            Dim destinatarios As New List(Of String)
            Try
                escritor.WriteLine("220 localhost SMTP sink")
                Do
                    Dim linha = leitor.ReadLine()
                    If linha Is Nothing Then Exit Do
                    Dim comando = linha.ToUpperInvariant()
                    If comando.StartsWith("EHLO") Then
                        escritor.WriteLine("250-localhost")
                        escritor.WriteLine("250-AUTH PLAIN LOGIN")
                        escritor.WriteLine("250 8BITMIME")
                    ElseIf comando.StartsWith("HELO") Then
                        escritor.WriteLine("250 localhost")
                    ElseIf comando.StartsWith("AUTH LOGIN") Then
                        If comando.Trim() = "AUTH LOGIN" Then
                            escritor.WriteLine("334 VXNlcm5hbWU6")
                            leitor.ReadLine()
                        End If
                        escritor.WriteLine("334 UGFzc3dvcmQ6")
                        leitor.ReadLine()
                        escritor.WriteLine("235 2.7.0 Authentication successful")
                    ElseIf comando.StartsWith("AUTH PLAIN") Then
                        If comando.Trim() = "AUTH PLAIN" Then
                            escritor.WriteLine("334 ")
                            leitor.ReadLine()
                        End If
                        escritor.WriteLine("235 2.7.0 Authentication successful")
                    ElseIf comando.StartsWith("AUTH") Then
                        escritor.WriteLine("504 5.5.4 Unrecognized authentication type")
                    ElseIf comando.StartsWith("MAIL FROM:") Then
                        remetente = linha.Substring(10).Trim()
                        destinatarios.Clear()
                        escritor.WriteLine("250 2.1.0 OK")
                    ElseIf comando.StartsWith("RCPT TO:") Then
                        destinatarios.Add(linha.Substring(8).Trim())
                        escritor.WriteLine("250 2.1.5 OK")
                    ElseIf comando = "DATA" Then
                        If destinatarios.Count = 0 Then
                            escritor.WriteLine("503 5.5.1 RCPT first")
                            Continue Do
                        End If
                        escritor.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                        Dim arquivo = Guardar(remetente, destinatarios, LerDados(leitor))
                        escritor.WriteLine("250 2.0.0 OK " & Path.GetFileName(arquivo))
                        remetente = ""
                        destinatarios.Clear()
                    ElseIf comando = "RSET" Then
                        remetente = ""
                        destinatarios.Clear()
                        escritor.WriteLine("250 2.0.0 OK")
                    ElseIf comando = "NOOP" Then
                        escritor.WriteLine("250 2.0.0 OK")
                    ElseIf comando = "QUIT" Then
                        escritor.WriteLine("221 2.0.0 Bye")
                        Exit Do
                    ElseIf comando = "STARTTLS" Then
                        escritor.WriteLine("454 4.7.0 TLS not available")
                    Else
                        escritor.WriteLine("502 5.5.2 Command not recognized")
                    End If
                Loop
            Catch ex As IOException
                ' O cliente caiu no meio da conversa.
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The lines up to the lone ".", the leading dot of a dotted line removed.
    ''' </summary>
    Private Shared Function LerDados(leitor As StreamReader) As String
        Dim dados As New StringBuilder()
        Do
            Dim linha = leitor.ReadLine()
            ' When the connection closes in the middle of DATA, the lines read so far are still
            ' saved as a message; a standard SMTP server discards a message whose closing "."
            ' never arrived.
            If linha Is Nothing OrElse linha = "." Then Exit Do
            If linha.StartsWith(".") Then linha = linha.Substring(1)
            dados.Append(linha).Append(vbCrLf)
        Loop
        Return dados.ToString()
    End Function

    Private Function Guardar(remetente As String, destinatarios As List(Of String), dados As String) As String
        Dim numero = Interlocked.Increment(_contador)
        Dim arquivo = Path.Combine(Pasta, DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & numero & ".eml")
        Dim envelope = "X-Envelope-From: " & remetente & vbCrLf & "X-Envelope-To: " & String.Join(", ", destinatarios) & vbCrLf
        File.WriteAllText(arquivo, envelope & dados, Latin1)
        Return arquivo
    End Function

End Class
