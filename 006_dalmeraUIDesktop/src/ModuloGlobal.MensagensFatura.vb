Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Module ModuloGlobal

    ''' <summary>The invoice message of the month astrMesAno (MM/yyyy) from the messages register; "" when none.</summary>
    Public Function fRetornaMensagem(ByVal astrMesAno As String) As String
        Dim objMensagem As New entidadeMensagem With {.MES = astrMesAno}
        Dim lstMensagens As List(Of entidadeMensagem) = New repositorioMensagem().Select_1(objMensagem)

        Return String.Join(" ", lstMensagens.Where(Function(m) Not String.IsNullOrWhiteSpace(m.DESCRICAO)).Select(Function(m) m.DESCRICAO.Trim()))
    End Function

    ''' <summary>
    ''' The slip's lapse-of-term line of an invoice: when the setting decurso.prazo is "S", the date past which
    ''' it is no longer received (its due date plus decurso.prazo.dias); "" otherwise.
    ''' </summary>
    Public Function fRetornaDecursoPrazo(ByVal adblNumNf As Long, ByVal astrReferencia As String) As String
        If GetConfig("decurso.prazo", Nothing, Nothing, "") <> "S" Then Return ""

        Dim lintDias As Integer = Val(GetConfig("decurso.prazo.dias", Nothing, Nothing, "0"))
        Dim dt As DataTable = repositorioBase.ConsultarTabela("SELECT `datavenc` FROM `nftransicao` WHERE `numnf` = @numnf AND (`anomes_fat` = @ref OR `mesano` = @ref) AND `datavenc` IS NOT NULL" &
                                                            " UNION ALL SELECT `datavenc` FROM `nf` WHERE `numnf` = @numnf AND (`anomes_fat` = @ref OR `mesano` = @ref) AND `datavenc` IS NOT NULL LIMIT 1",
                                                            New With {.numnf = adblNumNf, .ref = astrReferencia})
        If dt.Rows.Count = 0 Then Return ""

        Return "NÃO RECEBER APÓS " & CDate(dt.Rows(0)("datavenc")).AddDays(lintDias).ToString("dd/MM/yyyy")
    End Function

End Module
