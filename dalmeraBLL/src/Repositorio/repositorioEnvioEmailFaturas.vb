Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `envio_email_faturas`, written one row at a time.
    ''' </summary>
    Public Class repositorioEnvioEmailFaturas
        Inherits repositorioBase

        Public Sub Insert(obj As entidadeEnvioEmailFaturas)
            Inserir("envio_email_faturas", obj)
        End Sub
    End Class
End Namespace
