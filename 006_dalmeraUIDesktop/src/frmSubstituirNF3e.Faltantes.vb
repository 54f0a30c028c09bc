Imports dalmera.ENTIDADE

Partial Public Class frmSubstituirNF3e

    ' The substitute NF3e is built and sent as frmExportaNF3E exports an invoice (ExportaXMLNF3eNader:
    ' the XML from the invoice's rows, the authorization, the reply kept in the NF3e work table).

    Private Sub ExportarXMLNF3eGrupoA(ByVal caminho As String, ByVal nomeArquivo As String, ByVal retorno As entidadeTempFaturaNF3EA)
        Using exporta As New frmExportaNF3E
            exporta.ExportaXMLNF3eNader(caminho, nomeArquivo, CStr(retorno.NUMNF), CStr(retorno.ANOMES_FAT))
        End Using
    End Sub

    Private Sub ExportarXMLNF3eGrupoB(ByVal caminho As String, ByVal nomeArquivo As String, ByVal retorno As entidadeTempFaturaNF3EB)
        Using exporta As New frmExportaNF3E
            exporta.ExportaXMLNF3eNader(caminho, nomeArquivo, CStr(retorno.NUMNF), CStr(retorno.ANOMES_FAT))
        End Using
    End Sub

End Class
