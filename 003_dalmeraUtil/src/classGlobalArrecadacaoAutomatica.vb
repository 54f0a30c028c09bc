' Builds an entidadeArrecadacaoAutomatica from a fixed list of fourteen values and hands it to the
' automatic-collection repository to insert, update or query. The three public methods take the
' same parameters in the same order, and all of them build the entity through NovaArrecadacao.
' Adding a column therefore means changing that parameter list in four signatures and in one
' initializer. Each call creates its own repository, and the class keeps no state, so the methods
' can be called in any order.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

''' <summary>
''' The automatic-collection records (table arrecadacao_automatica) that the bank return and the bank write-offs
''' write for an invoice: TIPO "L" settled, "D" duplicate or cancelled, "B" written off at the bank.
''' </summary>
Public Class classGlobalArrecadacaoAutomatica

    ''' <summary>
    ''' Every value reaches the repository exactly as passed. Nothing is validated or given a
    ''' default here.
    ''' </summary>
    Public Sub InsertArrecadacaoAutomatica(dblNumNF As Double, strMesAno As String, strZona As String, strLivro As String, strConta As String, decValor As Decimal, data As Date, strTipo As String, intCodigoBanco As Integer, strNomeBanco As String, strUf As String, strExecutadoSistema As String, longIdServico As Long, strRef As String)
        Dim objRepositorio As New repositorioArrecadacaoAutomatica
        objRepositorio.Insert(NovaArrecadacao(dblNumNF, strMesAno, strZona, strLivro, strConta, decValor, data, strTipo, intCodigoBanco, strNomeBanco, strUf, strExecutadoSistema, longIdServico, strRef))
    End Sub

    ''' <summary>
    ''' Builds the same full entity as the insert, so callers must pass every field, not only the
    ''' ones that change.
    ''' </summary>
    Public Sub UpdateArrecadacaoAutomatica(dblNumNF As Double, strMesAno As String, strZona As String, strLivro As String, strConta As String, decValor As Decimal, data As Date, strTipo As String, intCodigoBanco As Integer, strNomeBanco As String, strUf As String, strExecutadoSistema As String, longIdServico As Long, strRef As String)
        Dim objRepositorio As New repositorioArrecadacaoAutomatica
        objRepositorio.Update(NovaArrecadacao(dblNumNF, strMesAno, strZona, strLivro, strConta, decValor, data, strTipo, intCodigoBanco, strNomeBanco, strUf, strExecutadoSistema, longIdServico, strRef))
    End Sub

    ''' <summary>Whether the invoice (NUMNF, MESANO) already has a record of the kind strTipo.</summary>
    Public Function SelectArrecadacaoAutomatica(dblNumNF As Double, strMesAno As String, strZona As String, strLivro As String, strConta As String, decValor As Decimal, data As Date, strTipo As String, intCodigoBanco As Integer, strNomeBanco As String, strUf As String, strExecutadoSistema As String, longIdServico As Long, strRef As String) As Boolean
        Dim objRepositorio As New repositorioArrecadacaoAutomatica
        ' The result only says whether the repository returned at least one row. An empty result
        ' gives False, and two matching rows give True just as one does.
        Return objRepositorio.Select(NovaArrecadacao(dblNumNF, strMesAno, strZona, strLivro, strConta, decValor, data, strTipo, intCodigoBanco, strNomeBanco, strUf, strExecutadoSistema, longIdServico, strRef)).Count > 0
    End Function

    ''' <summary>
    ''' Maps each parameter to its column. The bank code goes to BANARREC and the bank name to
    ''' BANIDENT, and string values go through as given, so Nothing stays Nothing in the entity.
    ''' </summary>
    Private Function NovaArrecadacao(dblNumNF As Double, strMesAno As String, strZona As String, strLivro As String, strConta As String, decValor As Decimal, data As Date, strTipo As String, intCodigoBanco As Integer, strNomeBanco As String, strUf As String, strExecutadoSistema As String, longIdServico As Long, strRef As String) As entidadeArrecadacaoAutomatica
        Return New entidadeArrecadacaoAutomatica With {
            .NUMNF = dblNumNF, .MESANO = strMesAno, .ZONA = strZona, .LIVRO = strLivro, .CONTA = strConta,
            .VALOR = decValor, .DATA = data, .TIPO = strTipo, .BANARREC = intCodigoBanco, .BANIDENT = strNomeBanco,
            .UF = strUf, .EXECUTADO_SISTEMA = strExecutadoSistema, .ID_SERVICO = longIdServico, .REF = strRef
        }
    End Function

End Class
