Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `leitmensal_foto`: the month's reading photos the app sent, by unit (backed up at the month's end
    ''' into `leitmensal_foto_bkpMMyy`).
    ''' </summary>
    Public Class repositorioLeituraMensalFoto
        Inherits repositorioBase

        ''' <summary>
        ''' The photos of the unit unid_id: of the open month, or of a closed one when sufixo names its backup
        ''' ("_bkp0324 ", as the photo gallery passes it; sufixoLeitura is the readings' backup suffix).
        ''' </summary>
        Public Function Select_Fotos_UC(unid_id As Object, sufixo As String, sufixoLeitura As String) As List(Of entidadeAgenciaVirtualFoto)
            Dim mes = Convert.ToString(sufixo).Trim()
            If mes <> "" AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(mes, "^_bkp\d{4}$") Then Throw New ArgumentException("sufixo: _bkpMMaa")
            Return Consultar(Of entidadeAgenciaVirtualFoto)("SELECT `rotaitemid` AS `RotaItemId`, `foto` AS `Base64`, `ocorrenc` AS `Ocorrenc` FROM `leitmensal_foto" & mes & "` " &
                                                            "WHERE `unid_id` = @UNID ORDER BY `id`", New With {.UNID = unid_id})
        End Function

        ''' <summary>Keeps a photo the app returned (Base64 holds the image bytes), with the unit of its route item.</summary>
        Public Sub InsereImagemDoApp(obj As entidadeAgenciaVirtualFoto)
            Executar("INSERT INTO `leitmensal_foto` (`rotaitemid`, `unid_id`, `foto`, `ocorrenc`, `data`) SELECT @RotaItemId, " &
                     "(SELECT `UC` FROM " & NomeTabela("agenciavirtual", "dm_consumidor") & " WHERE `RotaItemId` = @RotaItemId LIMIT 1), @Base64, @Ocorrenc, NOW()",
                     New Dictionary(Of String, Object) From {{"RotaItemId", obj.RotaItemId}, {"Base64", obj.Base64}, {"Ocorrenc", obj.Ocorrenc}})
        End Sub

        ''' <summary>Ends the month: removes every photo.</summary>
        Public Sub Delete()
            Executar("DELETE FROM `leitmensal_foto`")
        End Sub
    End Class
End Namespace
