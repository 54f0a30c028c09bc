' Fetches documents from a remote HTTP API and saves them to a local folder, and builds a
' billing-history structure from database rows. A button handler splits a comma-separated key list
' and awaits ConsultarApiAsync once per key, in order. Each call posts a JSON RequisicaoNSSistemas
' and reads the reply into RetornoNSSistemas. It writes the XML and the decoded PDF under the
' key's name. Each call shows its own errors in a message box and does not rethrow them, so one
' failing key does not stop the loop.
Imports dalmera.BLL
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Text
Imports System.IO
Imports System.Net.Http.Headers
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Linq
Imports System.Reflection.Emit
Imports NF3e.Schema

Partial Public Class frmTeste_Funcoes
    Inherits Form

    ''' <summary>
    ''' Returns Nothing when BuscaDados yields no rows.
    ''' </summary>
    Private Function PreencherANEEL(numnf As String, anomes_fat As String) As TANEEL
        Dim dt As DataTable = BuscaDados("aneel", numnf, anomes_fat, "")
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Return Nothing
        End If

        Dim anel As New TANEEL
        anel.gHistFat = New List(Of TANEELgHistFat)()

        ' Groups are ordered by the "ordem_grupo" of each group's first row, so rows in one group
        ' are expected to share that value.
        For Each grupo As IGrouping(Of Integer, DataRow) In dt.AsEnumerable().
            GroupBy(Function(row) Convert.ToInt32(row("grupo"))).
            OrderBy(Function(g) Convert.ToInt32(g.First()("ordem_grupo")))

            Dim primeiraLinha As DataRow = grupo.First()

            Dim histFat As New TANEELgHistFat()
            ' xGrandFat is read only from the first row of the group.
            histFat.xGrandFat = primeiraLinha("xGrandFat").ToString()
            histFat.gGrandFat = New List(Of TANEELgHistFatgGrandFat)()

            ' Newest competence comes first: with rows 202401 and 202312, 202401 is added before
            ' 202312.
            For Each linha As DataRow In grupo.OrderByDescending(Function(r) Convert.ToInt32(r("CompetFat")))
                Dim grandfat As New TANEELgHistFatgGrandFat()
                grandfat.CompetFat = linha("CompetFat").ToString()
                ' The invariant culture keeps a dot separator on any machine culture, so 12.5
                ' becomes "12.5000".
                grandfat.vFat = Convert.ToDecimal(linha("vFat")).ToString("0.0000", Globalization.CultureInfo.InvariantCulture)
                ' The stored integer is cast to TUMed without checking that it matches a defined
                ' member.
                grandfat.uMed = CType(Convert.ToInt32(linha("uMed")), TUMed)
                grandfat.qtdDias = linha("qtdDias").ToString()

                histFat.gGrandFat.Add(grandfat)
            Next

            anel.gHistFat.Add(histFat)
        Next

        Return anel
    End Function


    ''' <summary>
    ''' Downloads the whole resource into memory synchronously, blocking the calling thread until it
    ''' finishes.
    ''' </summary>
    Private Function ObterLogoURL(url As String) As Byte()
        Using client As New WebClient()
            Return client.DownloadData(url)
        End Using
    End Function

    Private Sub Button6_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Any failure while getting the token is shown in a message box instead of propagating out of
    ''' the Async Sub.
    ''' </summary>
    Private Async Sub btnEmailTeste_Click(sender As Object, e As EventArgs) Handles btnEmailTeste.Click
        Try
            Dim token As Object = Await AuthHelper.ObterAccessTokenAutomaticoAsync()
            MessageBox.Show("Token obtido com sucesso!" & Environment.NewLine & token)
        Catch ex As Exception
            MessageBox.Show("Erro ao autenticar: " & ex.Message)
        End Try
    End Sub

    Private Async Sub btnBaixarNF3e_Click(sender As Object, e As EventArgs) Handles btnBaixarNF3e.Click
        Dim ids As Object = "42260986531175000140660000002390172083277810"
        ' Quotes and spaces are removed before splitting on commas, so "'a', 'b'" yields "a" and
        ' "b".
        Dim NF3es As Object = ids.Replace("'", "").Replace(" ", "").Split(",")

        For Each NF3e As String In NF3es
            ' Each request finishes before the next starts, so downloads run one at a time.
            Await ConsultarApiAsync(NF3e)
        Next

        MessageBox.Show("Concluído!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Async Function ConsultarApiAsync(NF3e As String) As Task

        Dim url As String = "https://nf3e.ns.eti.br/v1/nf3e/get"
        Dim savePath As String = "C:\Users\usuario\Desktop\WELMEDOR"

        Try

            ' Verifica se a pasta existe
            If Not Directory.Exists(savePath) Then
                ' Creating the folder first lets the later file writes succeed on the first run.
                Directory.CreateDirectory(savePath)
            End If

            ' Dados da requisição
            Dim request As RequisicaoNSSistemas = New RequisicaoNSSistemas With {
                .XAuthToken = "SEU_X_AUTH_TOKEN",
                .chNF3e = NF3e,
                .tpAmb = "2",
                .tpDown = "XP"
            }

            ' Serializa para JSON (UTF-8)
            Dim json As String = JsonConvert.SerializeObject(request)

            Using client As New HttpClient
                ' A request that runs past this limit raises TaskCanceledException, which is
                ' handled separately below.
                client.Timeout = TimeSpan.FromMinutes(5)

                ' Envia a requisição POST
                Using content As New StringContent(json, Encoding.UTF8, "application/json")
                    ' Faz a requisição POST
                    Dim response As HttpResponseMessage = Await client.PostAsync(url, content)
                    ' The body is read before the status check so that HTTP error messages can
                    ' include the server's reply.
                    Dim responseData As String = Await response.Content.ReadAsStringAsync()

                    ' Verifica se houve erro na requisição
                    If Not response.IsSuccessStatusCode Then
                        Throw New Exception($"Erro HTTP {CInt(response.StatusCode)} - " + $"{response.ReasonPhrase}{Environment.NewLine}" + responseData)
                    End If

                    ' Processa a resposta JSON
                    Dim result As RetornoNSSistemas = JsonConvert.DeserializeObject(Of RetornoNSSistemas)(responseData)

                    ' DeserializeObject gives Nothing for an empty body or a literal null.
                    If result Is Nothing Then
                        Throw New Exception("A API retornou uma resposta vazia ou inválida.")
                    End If

                    ' Nome base dos arquivos
                    Dim nomeBase As String = $"{NF3e}"

                    ' Salva o XML, se disponível
                    If Not String.IsNullOrWhiteSpace(result.xml) Then
                        Dim caminhoXml As String = Path.Combine(savePath, nomeBase & ".xml")
                        ' Written as UTF-8 without a byte-order mark; an existing file with the
                        ' same key is overwritten.
                        File.WriteAllText(caminhoXml, result.xml, New UTF8Encoding(False)) ' sem BOM
                    End If

                    ' Salva o PDF, se disponível
                    If Not String.IsNullOrWhiteSpace(result.pdf) Then
                        ' Remove cabeçalho "data:application/pdf;base64," se existir
                        Dim base64 As String = result.pdf.Trim()
                        If base64.StartsWith("data:application/pdf;base64,", StringComparison.OrdinalIgnoreCase) Then
                            ' Keeps only the text after the first comma, which drops a data-URI
                            ' prefix.
                            base64 = base64.Substring(base64.IndexOf(","c) + 1)
                        End If

                        ' Remove quebras de linha e espaços extras
                        base64 = base64.Replace(vbCr, "").Replace(vbLf, "").Replace(" ", "")

                        ' Converte base64 para bytes
                        Dim bytes As Byte() = Convert.FromBase64String(base64)

                        ' Grava os bytes como PDF
                        Dim caminhoPdf As String = Path.Combine(savePath, nomeBase & ".pdf")
                        ' Invalid base64 makes Convert.FromBase64String throw FormatException,
                        ' which reaches the generic handler, so no PDF is written.
                        File.WriteAllBytes(caminhoPdf, bytes)
                    End If
                End Using
            End Using

        Catch ex As TaskCanceledException
            ' Reports the timeout set on the client.
            MessageBox.Show("A API demorou mais que o tempo limite.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            ' Errors are only shown and not rethrown, so the caller's loop keeps going.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
End Class

''' <summary>
''' Request body. JsonProperty gives the token the JSON key "X-AUTH-TOKEN", and the other properties
''' use their own names as keys.
''' </summary>
Public Class RequisicaoNSSistemas
    <JsonProperty("X-AUTH-TOKEN")>
    Public Property XAuthToken As String
    Public Property chNF3e As String
    Public Property tpAmb As String
    Public Property tpDown As String
End Class

''' <summary>
''' Reply shape. Only xml and pdf are read by ConsultarApiAsync.
''' </summary>
Public Class RetornoNSSistemas
    Public Property status As String
    Public Property motivo As String
    Public Property chNF3e As String
    Public Property xml As String
    Public Property pdf As String
End Class
