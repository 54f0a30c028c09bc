' Stand-in for the NF3e authorization service: runs Autorizador on the address of the app setting
' "nf3e.autorizador.url" (or the first argument) until the process is stopped.
Imports System.Configuration
Imports System.Threading

Module Program

    Sub Main(args As String())
        Dim url As String = If(args.Length > 0, args(0), ConfigurationManager.AppSettings("nf3e.autorizador.url"))
        Dim servico As New Autorizador(url)
        servico.Iniciar()
        Console.WriteLine("Autorizador NF3e (stand-in) em " & url)
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module
