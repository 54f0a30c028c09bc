Imports System.IO
Imports Newtonsoft.Json.Linq

Namespace RegraNegocio
    ''' <summary>
    ''' The return files of the banks' list replies, which the return service (003) reads back from its
    ''' download folder by name (JSON_PIX_*, JSON_BOLETO_BB_*, JSON_BOLETO_CAIXA_*).
    ''' </summary>
    Friend Module arquivoRetornoBanco
        ''' <summary>
        ''' Writes json into caminho (a folder ending in its separator) as nome_yyyyMMddHHmmssfff.json when its
        ''' member lista holds anything; returns the file's name, else "".
        ''' </summary>
        Function Gravar(json As String, lista As String, caminho As String, nome As String) As String
            If String.IsNullOrWhiteSpace(json) Then Return String.Empty
            Dim itens As JToken = JObject.Parse(json)(lista)
            If itens Is Nothing OrElse Not itens.HasValues Then Return String.Empty
            Dim nomeArquivo As String = $"{nome}_{Date.Now:yyyyMMddHHmmssfff}.json"
            File.WriteAllText(caminho & nomeArquivo, json)
            Return nomeArquivo
        End Function
    End Module
End Namespace
