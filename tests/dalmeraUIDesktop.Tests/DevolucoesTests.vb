Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports Xunit

' Recebimentos > Devoluções opened from its menu item in the running program.
<Collection("Programa")>
Public Class DevolucoesTests
    Private ReadOnly p As Programa

    Public Sub New(p As Programa)
        Me.p = p
    End Sub

    ' Of two refunds listed to be returned, the user sets one's state to N and registers: that one stays not returned,
    ' the other is marked returned (D).
    <Fact>
    Public Sub Registrar_GuardaOEstadoNDaLinha()
        ' Registrar writes every listed row: the other refunds' state is put back afterwards.
        repositorioBase.Executar("DROP TABLE IF EXISTS `devolucao_antes`; CREATE TABLE `devolucao_antes` AS SELECT `regnum`, `datadevol`, `estado` FROM `devolucao`")
        Const limpa As String = "DELETE FROM `devolucao` WHERE `nf` IN (913301, 913302); DELETE FROM `nf` WHERE `numnf` IN (913301, 913302)"
        repositorioBase.Executar(limpa)
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `zona`, `livro`, `conta`) VALUES (913301, '03/2031', '913', '01', '000003'), (913302, '03/2031', '913', '01', '000003'); " &
            "INSERT INTO `devolucao` (`nf`, `mesano`, `zona`, `livro`, `conta`, `dataemis`, `valor`, `banarrec`, `datadevol`, `estado`, `impressao`) VALUES " &
            "(913301, '03/2031', '913', '01', '000003', '2031-03-05', 10.00, 756, '0000-00-00', NULL, 'N'), " &
            "(913302, '03/2031', '913', '01', '000003', '2031-03-05', 20.00, 756, '0000-00-00', NULL, 'N')")
        Try
            p.Menu("mnuRecebimentos_Devolucoes")
            Dim tela = p.Tela("frmDevolucao")
            p.Ui(Sub()
                     CType(Programa.Controle(tela, "cmdGeraLista"), Button).PerformClick()
                     Dim grade As Object = Programa.Controle(tela, "mfgDevolucao")
                     For linha = 1 To grade.Rows - 1
                         If grade.get_TextMatrix(linha, 1) = "000913301" Then grade.set_TextMatrix(linha, 6, "N")
                     Next
                     CType(Programa.Controle(tela, "cmdExec"), Button).PerformClick()
                 End Sub)
            Dim estados = repositorioBase.ConsultarTabela("SELECT `estado` FROM `devolucao` WHERE `nf` IN (913301, 913302) ORDER BY `nf`")
            Assert.Equal({"N", "D"}, estados.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("estado"))))
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
            repositorioBase.Executar("UPDATE `devolucao` d JOIN `devolucao_antes` a ON a.`regnum` = d.`regnum` SET d.`datadevol` = a.`datadevol`, d.`estado` = a.`estado`; DROP TABLE `devolucao_antes`")
        End Try
    End Sub
End Class
