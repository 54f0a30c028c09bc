Imports dalmera.ENTIDADE

Partial Public Class frmSubstituirNF3e

    ' The substitute NF3e is built and sent as frmExportaNF3E exports an invoice (ExportaXMLNF3eNader:
    ' the XML from the invoice's rows, the authorization, the reply kept in the NF3e work table).

    ' Group A: the substitute is the invoice typed (of the replaced one's month), sent in a row of its own; the replaced
    ' invoice's row then keeps the substitute's authorized reply, marked re-sent (lUpdate_TabSubA).
    Private Sub ExportarXMLNF3eGrupoA(ByVal caminho As String, ByVal nomeArquivo As String, ByVal retorno As entidadeTempFaturaNF3EA)
        Dim repositorio As New BLL.Repositorio.repositorioTempFaturaNF3EA
        Dim substituta As New entidadeTempFaturaNF3EA With {.NUMNF = txtNF3e.Text, .ANOMES_FAT = retorno.ANOMES_FAT}
        repositorio.Delete(substituta)
        repositorio.Insert(New entidadeTempFaturaNF3EA With {.NUMNF = txtNF3e.Text, .ANOMES_FAT = retorno.ANOMES_FAT, .MESANOREF = retorno.MESANOREF, .UF = retorno.UF, .ENVIADONF3E = False})
        Using exporta As New frmExportaNF3E
            exporta.ExportaXMLNF3eNader(caminho, nomeArquivo, txtNF3e.Text, CStr(retorno.ANOMES_FAT))
        End Using
        retorno.JSONDADOSSEFAZ_ORI = repositorio.Select_1(substituta)(0).JSONDADOSSEFAZ_ORI
        retorno.REENVIADONF3E = True
        retorno.DATAAUTSEFAZ = Date.Now
        lUpdate_TabSubA(retorno)
    End Sub

    Private Sub ExportarXMLNF3eGrupoB(ByVal caminho As String, ByVal nomeArquivo As String, ByVal retorno As entidadeTempFaturaNF3EB)
        Using exporta As New frmExportaNF3E
            exporta.opbGrupoB.Checked = True
            exporta.ExportaXMLNF3eNader(caminho, nomeArquivo, CStr(retorno.NUMNF), CStr(retorno.ANOMES_FAT))
        End Using
    End Sub

End Class
