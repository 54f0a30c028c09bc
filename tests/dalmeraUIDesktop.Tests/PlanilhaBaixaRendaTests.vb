Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports Xunit

' Relatórios > Fechamento > Emissão de Planilha de Baixa Renda opened from its menu item in the running program.
<Collection("Programa")>
Public Class PlanilhaBaixaRendaTests
    Private ReadOnly p As Programa

    Public Sub New(p As Programa)
        Me.p = p
    End Sub

    ' A low-income bill (class 9104, July 2010 rule) of 70 kWh and R$ 47,25: its band totals carry R$ 47,25, not the
    ' work table's "47.25" read back under the decimal comma.
    <Fact>
    Public Sub Processar_TotalizaOValorDaFaturaBaixaRenda()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 913001; DELETE FROM `uc_faturamento` WHERE `id` = 913001"
        repositorioBase.Executar(limpa)
        repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `zona`, `livro`, `conta`, `jul2010`, `bx0402`) VALUES (913001, '913', '01', '000001', 'S', 'N'); " &
            "INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `grupo`, `ta`, `codclas`, `fase`, `flgst`, `itensserv`) VALUES " &
            "(913001, '01/2031', 203101, 203101, '913', '01', '000001', 913001, 'B', '01B100', '9104', 'M', '', '030201009?70$;030202009?47.25$;')")
        Try
            p.Menu("mnuRelatorio_Fechamento_EmissaoPlanilhaBaixaRenda")
            Dim tela = p.Tela("frmEmissaoBaixaRenda")
            p.Ui(Sub()
                     CType(Programa.Controle(tela, "DTPMesAno"), DateTimePicker).Value = #1/15/2031#
                     CType(Programa.Controle(tela, "cmdProcessar"), Button).PerformClick()
                 End Sub)
            ' Band 2 (31 to 79 kWh), single phase: the bill's low-income T2 value and energy in MWh.
            Dim faixa = repositorioBase.ConsultarTabela("SELECT `t2bxvalr`, `t2kwhc` FROM `aux_planilha_baixa_renda_total` WHERE `ordimp1` = '1' AND `ordimp2` = '2'").Rows(0)
            Assert.Equal({47.25, 0.07}, {Val(faixa("t2bxvalr")), Val(faixa("t2kwhc"))})
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub
End Class
