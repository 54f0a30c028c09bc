Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports Xunit

' Ferramentas > Faturamento > Voltar Fatura da Arrecadação opened from its menu item in the running program.
<Collection("Programa")>
Public Class VoltarFaturaTests
    Private ReadOnly p As Programa

    Public Sub New(p As Programa)
        Me.p = p
    End Sub

    ' By route: the route 0913 (stored with its leading zero) is listed, ticked and processed, so its open invoice goes
    ' back to billing (nftransicao) and leaves collection (nf).
    <Fact>
    Public Sub PorRota_ARotaMarcadaVoltaParaOFaturamento()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 913201; DELETE FROM `nftransicao` WHERE `numnf` = 913201"
        repositorioBase.Executar(limpa)
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `rota`, `grupo`, `ta`, `codclas`, `flgst`, `valorliq`) VALUES " &
            "(913201, '02/2031', 203102, 203102, '913', '01', '000002', 913201, '09130001', 'B', '01B100', '9101', '', 12.34)")
        Try
            p.Menu("mnuFerramentas_Faturamento_VoltarFaturaArrecadacao")
            Dim tela = p.Tela("frmDesFaturamento")
            p.Ui(Sub()
                     CType(Programa.Controle(tela, "opbRota"), RadioButton).Checked = True
                     CType(Programa.Controle(tela, "dtpMesAno"), DateTimePicker).Value = #2/15/2031#
                     CType(Programa.Controle(tela, "cmdBuscaRota"), Button).PerformClick()
                     For Each rota As ListViewItem In CType(Programa.Controle(tela, "lsvRotas"), ListView).Items
                         rota.Checked = rota.Text.EndsWith("913")
                     Next
                     CType(Programa.Controle(tela, "cmdProcessar"), Button).PerformClick()
                 End Sub)
            Dim contar = "SELECT COUNT(*) FROM `{0}` WHERE `numnf` = 913201"
            Assert.Equal({1L, 0L}, {CLng(repositorioBase.ConsultarTabela(String.Format(contar, "nftransicao")).Rows(0)(0)),
                                    CLng(repositorioBase.ConsultarTabela(String.Format(contar, "nf")).Rows(0)(0))})
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub
End Class
