Imports System.IO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace RegraNegocio
    ''' <summary>
    ''' The banks' replies as 001 hands them on (JSON, or "" for a refused call): read into 001's shapes, or
    ''' kept as the return files that the return service (003) reads back from its download folder by name
    ''' (JSON_PIX_*, JSON_BOLETO_BB_*, JSON_BOLETO_CAIXA_*).
    ''' </summary>
    Friend Module respostaBanco
        ''' <summary>The reply read into T, or Nothing for a refused call.</summary>
        Function Ler(Of T As Class)(json As String) As T
            Return If(String.IsNullOrWhiteSpace(json), Nothing, JsonConvert.DeserializeObject(Of T)(json))
        End Function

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
