Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_hist_fatura_a`: the consumption history printed on the group A invoices of a print batch (NOMEMAQUINA).
    ''' </summary>
    Public Class repositorioTempHistFaturaA
        Inherits repositorioBase

        ''' <summary>The history of the batch NOMEMAQUINA, as the report's table.</summary>
        Public Function [Select](obj As entidadeTempHistFaturaA) As DataTable
            Return ConsultarTabela("SELECT * FROM `temp_hist_fatura_a` WHERE `nomemaquina` = @NOMEMAQUINA ORDER BY `numnf`, `id`", New With {obj.NOMEMAQUINA})
        End Function

        ''' <summary>Deletes the rows that match the set fields (the batch NOMEMAQUINA).</summary>
        Public Sub Delete(obj As entidadeTempHistFaturaA)
            Excluir("temp_hist_fatura_a", obj)
        End Sub

        ''' <summary>Writes the consumption history of the invoice NUMNF for the user MESANO6 (see Gravar).</summary>
        Public Sub Execute(obj As entidadeTempHistFaturaA)
            Gravar("temp_hist_fatura_a", obj.NUMNF, obj.MESANO1, obj.MESANO2, obj.MESANO3, obj.MESANO4, obj.MESANO5, obj.MESANO6)
        End Sub

        ''' <summary>One row of the history table destino for the invoice numnf and the user: the last 13 invoices, not cancelled,
        ''' of the account (zona, livro, conta) in the invoice table the screen names, up to the month mesano ("MM/yyyy"),
        ''' the latest first: its month, the peak and off-peak kWh billed, kW read and kW exceeded (items of ITENSSERV), the
        ''' total, the pay date and the days between the readings (MESANO1..13, PCONSP1..13, ... DIAS1..13).</summary>
        Friend Shared Sub Gravar(destino As String, numnf As Object, mesano As String, zona As String, livro As String, conta As String, tabela As String, usuario As String)
            Dim faturas = ConsultarTabela("SELECT `mesano`, `itensserv`, `valortot`, `datapag`, DATEDIFF(`dataleit`, `dataleitant`) AS `dias` FROM `" & Trim(tabela) & "`" &
                                          " WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `anomes_fat` <= @ANOMES AND IFNULL(`flgst`, '') <> 'C'" &
                                          " ORDER BY `anomes_fat` DESC LIMIT 13",
                                          New With {.ZONA = Trim(zona), .LIVRO = Trim(livro), .CONTA = Trim(conta), .ANOMES = CInt(Right(Trim(mesano), 4) & Left(Trim(mesano), 2))})
            Dim itens = {("PCONSP", "0302010010"), ("PCONSFP", "0302010011"), ("PDEMP", "0302010019"), ("PDEMFP", "0302010023"), ("PDULP", "0302010022"), ("PDULFP", "0302010026")}
            Dim campos As New Dictionary(Of String, Object) From {{"NUMNF", numnf}, {"NOMEMAQUINA", usuario}}
            For i = 0 To faturas.Rows.Count - 1
                Dim fatura = faturas.Rows(i), n = CStr(i + 1)
                campos("MESANO" & n) = fatura("mesano")
                For Each item In itens
                    campos(item.Item1 & n) = Val(repositorioNf.ValorItem(If(IsDBNull(fatura("itensserv")), "", CStr(fatura("itensserv"))), item.Item2).Replace(",", "."))
                Next
                campos("VALOR" & n) = fatura("valortot")
                campos("DATAPAG" & n) = fatura("datapag")
                campos("DIAS" & n) = fatura("dias")
            Next
            Inserir(destino, campos)
        End Sub
    End Class
End Namespace
