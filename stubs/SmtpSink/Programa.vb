' Stand-in for the mail server (SMTP sink): the console start of ServidorSmtp.
'   mono SmtpSink.exe [port, 2525] [folder, ./mailsink]
' runs until it is killed.
Module Programa

    Sub Main(args As String())
        Dim porta As Integer = If(args.Length > 0, CInt(args(0)), 2525)
        Dim pasta As String = If(args.Length > 1, args(1), IO.Path.Combine(Environment.CurrentDirectory, "mailsink"))
        Dim servidor As New ServidorSmtp(porta, pasta)
        servidor.Iniciar()
        Console.WriteLine("SMTP sink em 127.0.0.1:" & porta & ", mensagens em " & servidor.Pasta)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
