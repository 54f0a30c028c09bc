Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The month's end backup of the readings and their photos, into tables named by the month (MEDIA, MMyy).
    ''' </summary>
    Public Class repositorioLeitmensalBKP
        Inherits repositorioBase

        ''' <summary>The backup table name for the month: prefixo and the four digits of MEDIA.</summary>
        Private Shared Function Tabela(prefixo As String, obj As entidadeLeitmensalBKP) As String
            Dim mes = New String(Convert.ToString(obj.MEDIA).Where(AddressOf Char.IsDigit).ToArray())
            If mes.Length <> 4 Then Throw New ArgumentException("MEDIA: o mês do backup (MMaa)")
            Return "`" & prefixo & mes & "`"
        End Function

        ''' <summary>Creates the month's empty backup tables, shaped as the readings and their photos.</summary>
        Public Sub Execute(obj As entidadeLeitmensalBKP)
            Executar("CREATE TABLE IF NOT EXISTS " & Tabela("leitmensalbkp", obj) & " LIKE `leitmensal`")
            Executar("CREATE TABLE IF NOT EXISTS " & Tabela("leitmensal_foto_bkp", obj) & " LIKE `leitmensal_foto`")
        End Sub

        ''' <summary>Copies the month's readings and photos into its backup tables (made if missing), replacing what they held.</summary>
        Public Sub Execute_1(obj As entidadeLeitmensalBKP)
            Execute(obj)
            Executar("DELETE FROM " & Tabela("leitmensalbkp", obj))
            Executar("INSERT INTO " & Tabela("leitmensalbkp", obj) & " SELECT * FROM `leitmensal`", tempoLimite:=0)
            Executar("DELETE FROM " & Tabela("leitmensal_foto_bkp", obj))
            Executar("INSERT INTO " & Tabela("leitmensal_foto_bkp", obj) & " SELECT * FROM `leitmensal_foto`", tempoLimite:=0)
        End Sub
    End Class
End Namespace
