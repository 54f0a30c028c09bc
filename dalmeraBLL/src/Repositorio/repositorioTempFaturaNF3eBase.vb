Namespace Repositorio
    ''' <summary>
    ''' The NF3e of the invoices of one group (temp_fatura_nf3e_a, temp_fatura_nf3e_b): the selects filter by the set fields,
    ''' LISTNUMNF (a list of invoice numbers, "1,2,3") goes into an IN as given, and ENVIADONF3E and REENVIADONF3E both
    ''' true choose the NF3e sent or re-sent (either flag, as frmDesFaturamento reads them); the updates write the set fields over the
    ''' invoice NUMNF (of ANOMES_FAT when set), or over the invoices listed in LISTENVIADONF3E.
    ''' </summary>
    Public MustInherit Class repositorioTempFaturaNF3eBase(Of T As New)
        Inherits repositorioBase

        Private ReadOnly tabela As String

        Protected Sub New(tabela As String)
            Me.tabela = tabela
        End Sub

        ''' <summary>The set fields that are columns (the LIST* fields are lists of invoices, not columns).</summary>
        Private Shared Function Colunas(obj As T) As List(Of KeyValuePair(Of String, Object))
            Return CamposDefinidos(obj).Where(Function(c) Not c.Key.StartsWith("LIST", StringComparison.OrdinalIgnoreCase)).ToList()
        End Function

        Private Shared Function ColunasDefinidas(obj As T) As Dictionary(Of String, Object)
            Return Colunas(obj).ToDictionary(Function(c) c.Key, Function(c) c.Value)
        End Function

        ''' <summary>The rows that match the set fields, of the invoices in LISTNUMNF when it is set.</summary>
        Protected Function Filtrar(obj As T) As List(Of T)
            Dim campos = Colunas(obj)
            Dim enviadas As Boolean = {"ENVIADONF3E", "REENVIADONF3E"}.All(Function(f) campos.Any(Function(c) c.Key = f AndAlso CBool(c.Value)))
            If enviadas Then campos.RemoveAll(Function(c) c.Key = "ENVIADONF3E" OrElse c.Key = "REENVIADONF3E")
            Dim onde As String = Condicao(obj, campos)
            If enviadas Then onde &= If(onde = "", " WHERE ", " AND ") & "(`enviadonf3e` = 1 OR `reenviadonf3e` = 1)"
            Return Consultar(Of T)("SELECT * FROM `" & tabela & "`" & onde & " ORDER BY `numnf`", campos)
        End Function

        ''' <summary>The WHERE of the set fields, and of the invoices in LISTNUMNF when it is set ("" when neither).</summary>
        Private Shared Function Condicao(obj As T, campos As List(Of KeyValuePair(Of String, Object))) As String
            Dim lista As String = CStr(CallByName(obj, "LISTNUMNF", CallType.Get))
            Dim partes = campos.Select(Function(c) "`" & c.Key & "` = @" & c.Key).ToList()
            If Not String.IsNullOrEmpty(lista) Then partes.Add("`numnf` IN (" & lista & ")")
            Return If(partes.Count = 0, "", " WHERE " & String.Join(" AND ", partes))
        End Function

        ''' <summary>Writes the set fields over the invoice NUMNF (of ANOMES_FAT when set).</summary>
        Protected Sub Atualiza(obj As T)
            Dim campos = ColunasDefinidas(obj)
            Dim lista As String = CStr(CallByName(obj, "LISTENVIADONF3E", CallType.Get))
            If Not String.IsNullOrEmpty(lista) Then
                Executar("UPDATE `" & tabela & "` SET " & String.Join(", ", campos.Select(Function(c) "`" & c.Key & "` = @" & c.Key)) & " WHERE `numnf` IN (" & lista & ")", campos)
            ElseIf campos.ContainsKey("ANOMES_FAT") Then
                Atualizar(tabela, campos, "NUMNF", "ANOMES_FAT")
            Else
                Atualizar(tabela, campos, "NUMNF")
            End If
        End Sub

        ''' <summary>A row of the invoice's NF3e with its set fields (frmExportaNF3E writes one an invoice).</summary>
        Public Sub Insert(obj As T)
            Inserir(tabela, ColunasDefinidas(obj))
        End Sub

        ''' <summary>Deletes the rows that match the set fields (of the invoices in LISTNUMNF when it is set).</summary>
        Public Sub Delete(obj As T)
            Dim campos = Colunas(obj)
            Executar("DELETE FROM `" & tabela & "`" & Condicao(obj, campos), campos)
        End Sub

        ''' <summary>The export's first clearing, of the month's sent and re-sent rows: the same match as Delete.</summary>
        Public Sub Delete_1(obj As T)
            Delete(obj)
        End Sub
    End Class
End Namespace
