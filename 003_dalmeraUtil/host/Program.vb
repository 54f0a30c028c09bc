''' <summary>
''' Does the part of the Windows service that hosted classWindowsServiceRetornoBanco: creates the class and runs the
''' bank return (RetornoBancos) once over the database of App.config. A scheduler (cron) starts it nightly.
''' </summary>
Module Program
    Sub Main()
        Dim servico As New classWindowsServiceRetornoBanco
        servico.RetornoBancos()
    End Sub
End Module
