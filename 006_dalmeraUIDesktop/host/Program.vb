Imports dalmera.UI.Desktop

''' <summary>
''' Does the part of the Windows service that hosted classWindowsServiceProcessamentoFaturas: creates the class and
''' sends the new group A and B invoices and the paid ones to the site's queues once, over 006's App.config (the
''' database and the rabbitmq.* broker settings). A scheduler (cron) starts it.
''' </summary>
Module Program
    Sub Main()
        Dim servico As New classWindowsServiceProcessamentoFaturas
        servico.EnviarFaturas()
        servico.EnviarFaturasPagas()
    End Sub
End Module
