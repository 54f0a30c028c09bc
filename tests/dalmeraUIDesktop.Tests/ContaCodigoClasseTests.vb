' Tests that drive the account-per-code screen through its menu item in the running program and
' then check the database. Each test first seeds its own item code, then runs the screen's actions
' on the UI thread through p.Ui, and finally reads back `codigo_conta` or the search list. The
' seeded rows are deleted before seeding and again in Finally, so rows left by an aborted run
' don't skew the next one. The shared "Programa" collection makes these tests run one after
' another against a single program instance.
Imports System.Reflection
Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports Xunit

' Conta/Código/Classe (frmCadastroCodigoClasse) from its menu item, on an item code of the test's own (9040000001).
<Collection("Programa")>
Public Class ContaCodigoClasseTests
    ''' <summary>
    ''' The running program, handed in by the collection, and reached through Menu, Tela and Ui.
    ''' </summary>
    Private ReadOnly p As Programa

    Public Sub New(p As Programa)
        Me.p = p
    End Sub

    ' The code's accounts listed (Enter in the code) and Excluir with no row clicked: the grid's current row is its first
    ' account, as MSFlexGrid starts on the first row below the header, so that account alone goes.
    <Fact>
    Public Sub Excluir_SemLinhaClicadaApagaAPrimeiraConta()
        ' The account rows of `codigo_conta` are deleted before their `codigos` row.
        Const apagar As String = "DELETE FROM `codigo_conta` WHERE `codigo` = '9040000001'; DELETE FROM `codigos` WHERE `num` = '9040000001'"
        repositorioBase.Executar(apagar)
        ' The two accounts are seeded in the order PRIMEIRA, SEGUNDA, so a delete from the grid's
        ' first row must leave only SEGUNDA.
        repositorioBase.Executar("INSERT INTO `codigos` (`num`, `descri`) VALUES ('9040000001', 'TESTE CONTA CODIGO'); " &
                                 "INSERT INTO `codigo_conta` (`codigo`, `tipo`, `descricao`, `conta`) VALUES ('9040000001', 'CLASSE', 'PRIMEIRA', '1.1.1.01.001'), " &
                                 "('9040000001', 'CLASSE', 'SEGUNDA', '1.1.1.01.002')")
        Try
            p.Menu("mnuCadastros_Auxiliares_CadastroClasseCodigos")
            Dim tela = p.Tela("frmCadastroCodigoClasse")
            p.Ui(Sub()
                     ' Using disposes the screen when the lambda ends, so it closes on the UI
                     ' thread before the database is checked.
                     Using tela
                         Dim codigo = Programa.Controle(tela, "txtCodigo")
                         codigo.Text = "9040000001"
                         ' Setting Text alone raises no key event; invoking the non-public
                         ' OnKeyDown with Enter raises the screen's KeyDown, which lists the
                         ' code's accounts.
                         codigo.GetType().GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(codigo, {New KeyEventArgs(Keys.Enter)})
                         CType(Programa.Controle(tela, "cmdExcluir"), Button).PerformClick()
                     End Using
                 End Sub)
            ' Comparing with a one-item array checks both that exactly one account is left and
            ' that it is SEGUNDA.
            Assert.Equal({"SEGUNDA"}, repositorioBase.ConsultarTabela("SELECT `descricao` FROM `codigo_conta` WHERE `codigo` = '9040000001'").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
        Finally
            repositorioBase.Executar(apagar)
        End Try
    End Sub

    ' A digitable account for a code whose description has an apostrophe: the description goes into the insert as text.
    <Fact>
    Public Sub Atualizar_GravaAContaDeUmCodigoComApostrofoNaDescricao()
        Const apagar As String = "DELETE FROM `codigo_conta` WHERE `codigo` = '9040000002'; DELETE FROM `codigos` WHERE `num` = '9040000002'"
        repositorioBase.Executar(apagar)
        ' The doubled apostrophe in the SQL literal stores the description as CAIXA D'AGUA.
        repositorioBase.Executar("INSERT INTO `codigos` (`num`, `descri`) VALUES ('9040000002', 'CAIXA D''AGUA')")
        Try
            p.Menu("mnuCadastros_Auxiliares_CadastroClasseCodigos")
            Dim tela = p.Tela("frmCadastroCodigoClasse")
            p.Ui(Sub()
                     Using tela
                         Dim codigo = Programa.Controle(tela, "txtCodigo")
                         codigo.Text = "9040000002"
                         codigo.GetType().GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(codigo, {New KeyEventArgs(Keys.Enter)})
                         Dim digitavel = CType(Programa.Controle(tela, "opbDigitavel"), RadioButton)
                         digitavel.Checked = True
                         ' Setting Checked doesn't raise Click, so the non-public OnClick is
                         ' invoked to make the screen react as it would to a user's click.
                         digitavel.GetType().GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(digitavel, {EventArgs.Empty})
                         Programa.Controle(tela, "mskDigitavel").Text = "1.1.1.01.009"
                         CType(Programa.Controle(tela, "cmdatualizar"), Button).PerformClick()
                     End Using
                 End Sub)
            Dim conta = repositorioBase.ConsultarTabela("SELECT `descricao`, `conta` FROM `codigo_conta` WHERE `codigo` = '9040000002'").Rows.Cast(Of DataRow)().Single()
            ' Joining both columns with "|" lets a single assertion check the description and the
            ' account together.
            Assert.Equal("CAIXA D'AGUA|1.1.1.01.009", conta(0) & "|" & conta(1))
        Finally
            repositorioBase.Executar(apagar)
        End Try
    End Sub

    ' Pesquisar in the codes' search (the button beside the code) with a word of a description, apostrophe and all: the
    ' codes whose columns hold it are listed.
    <Fact>
    Public Sub Pesquisa_ListaOsCodigosQueTemOTextoDigitado()
        Const apagar As String = "DELETE FROM `codigos` WHERE `num` = '9040000003'"
        repositorioBase.Executar(apagar)
        repositorioBase.Executar("INSERT INTO `codigos` (`num`, `descri`) VALUES ('9040000003', 'TAXA DA CAIXA D''AGUA')")
        Try
            p.Menu("mnuCadastros_Auxiliares_CadastroClasseCodigos")
            Dim tela = p.Tela("frmCadastroCodigoClasse")
            p.Ui(Sub() CType(Programa.Controle(tela, "cmdLocCod"), Button).PerformClick())
            ' The search screen is found by its name after the click has opened it.
            Dim pesquisa = p.Tela("frmPesquisaSimples")
            Dim achados = p.Ui(Function()
                                   Programa.Controle(pesquisa, "txtCriterios").Text = "caixa d'agua"
                                   CType(Programa.Controle(pesquisa, "btPesquisar"), Button).PerformClick()
                                   ' SubItems(1) is the list's second column, which is where the
                                   ' code number is expected.
                                   Dim linhas = CType(Programa.Controle(pesquisa, "lvwDados"), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToList()
                                   CType(Programa.Controle(pesquisa, "btFechar"), Button).PerformClick()
                                   ' Both screens are closed within this same UI call, so no
                                   ' window stays open for the next test in the collection.
                                   tela.Close()
                                   Return linhas
                               End Function)
            ' The criterion is typed in lower case against an upper-case description, and exactly
            ' the seeded code must come back.
            Assert.Equal({"9040000003"}, achados)
        Finally
            repositorioBase.Executar(apagar)
        End Try
    End Sub
End Class
