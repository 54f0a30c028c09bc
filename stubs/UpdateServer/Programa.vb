' Stand-in for the update server (the web folder that frmLogin fetches AutoUpdateBatch.dll from and 009 reads
' <assembly>/update.dat and the listed files from): serves the files of a folder over HTTP GET on 127.0.0.1.
'   mono UpdateServer.exe [port, 18083] [folder, /tmp/dalmera/update]
' A path that names no file of the folder gets 404. Runs until it is killed.
Imports System.IO
Imports System.Net

Module Programa

    Sub Main(args As String())
        Dim porta As Integer = If(args.Length > 0, CInt(args(0)), 18083)
        Dim pasta As String = Path.GetFullPath(If(args.Length > 1, args(1), "/tmp/dalmera/update"))
        Directory.CreateDirectory(pasta)
        Dim ouvinte As New HttpListener()
        ouvinte.Prefixes.Add("http://127.0.0.1:" & porta & "/")
        ouvinte.Start()
        Console.WriteLine("Servidor de atualizações em http://127.0.0.1:" & porta & "/, pasta " & pasta)
        Do
            Dim contexto = ouvinte.GetContext()
            Using resposta = contexto.Response
                Dim relativo As String = Uri.UnescapeDataString(contexto.Request.Url.AbsolutePath).TrimStart("/"c)
                Dim arquivo As String = Path.GetFullPath(Path.Combine(pasta, relativo))
                If contexto.Request.HttpMethod = "GET" AndAlso File.Exists(arquivo) Then
                    Dim conteudo As Byte() = File.ReadAllBytes(arquivo)
                    resposta.ContentType = "application/octet-stream"
                    resposta.ContentLength64 = conteudo.Length
                    resposta.OutputStream.Write(conteudo, 0, conteudo.Length)
                Else
                    resposta.StatusCode = 404
                End If
            End Using
        Loop
    End Sub

End Module
