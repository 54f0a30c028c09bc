' Drives the bank register of the running program through one record's whole life: a bank numbered
' 341 is created, reopened, renamed and deleted, and each step is checked against the `bancos`
' table. Clicar posts a button click and waits for that click's closing message, Abrir loads a
' listed bank through a reflected double click, and Digitar fills boxes from name and text pairs.
' The test clears number 341 before it starts and again at the end.
Imports System.Reflection
Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports Xunit

' Cadastros > Auxiliares > Bancos (frmCadastroBancos) in the program started as suporte: a bank added, found in the
' list, changed and deleted, each step read back from `bancos`.
<Collection("Programa")>
Public Class CadastroBancosTests
    Private ReadOnly p As Programa

    Public Sub New(p As Programa)
        Me.p = p
    End Sub

    ''' <summary>
    ''' Reads the rows of number 341. The test deletes that number first, so every row here is one
    ''' the test wrote.
    ''' </summary>
    Private Function Banco() As DataTable
        Return repositorioBase.ConsultarTabela("SELECT `ban_id`, `nmbco`, `nrag`, `cidade` FROM `bancos` WHERE `nrbco` = '341'")
    End Function

    ' A click, as the user's (its message boxes answered by Caixas), waiting for the box it ends with.
    Private Sub Clicar(tela As Form, botao As String, caixa As String)
        ' The texts already shown are counted first, so the wait below looks only at boxes raised
        ' after this click, and an older box with the same text cannot end it early.
        Dim antes = p.Ui(Function() p.Caixas.Textos.Count)
        p.Post(Sub() CType(Programa.Controle(tela, botao), Button).PerformClick())
        p.Esperar(Function() p.Caixas.Textos.Skip(antes).Contains(caixa))
    End Sub

    ' A double click on the bank of that number in the list opens it for editing.
    Private Sub Abrir(tela As Form, numero As String)
        p.Ui(Sub()
                 Dim lista = CType(Programa.Controle(tela, "lvwBancos"), ListView)
                 ' First throws if no item has that number, so the bank must already be in the
                 ' list.
                 lista.FocusedItem = lista.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = numero)
                 ' OnDoubleClick is protected on Control, so it is invoked through reflection,
                 ' acting on the item focused just before.
                 GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lista, {EventArgs.Empty})
             End Sub)
    End Sub

    Private Sub Digitar(tela As Form, ParamArray campos() As String)
        p.Ui(Sub()
                 ' The arguments come in pairs of name then text, so ("txtNmBco", "BANCO
                 ' ALTERADO") sets one box. An odd count fails on the missing text.
                 For i As Integer = 0 To campos.Length - 1 Step 2
                     Programa.Controle(tela, campos(i)).Text = campos(i + 1)
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub Bancos_IncluiLocalizaAlteraExclui()
        repositorioBase.Executar("DELETE FROM `bancos` WHERE `nrbco` = '341'")
        p.Menu("mnuCadastros_Auxiliares_Bancos")
        Dim tela = p.Tela("frmCadastroBancos")
        Try
            ' Bank 756 must already be listed. It is loaded before Novo, so the new record starts
            ' from a screen that held another bank.
            Abrir(tela, "756")
            p.Ui(Sub() CType(Programa.Controle(tela, "cmdNovo"), Button).PerformClick())
            Digitar(tela, "txtNrBco", "341", "txtNmBco", "BANCO TESTE", "txtAgencia", "1234", "txtCidade", "NITEROI")
            Clicar(tela, "cmdSalvar", "Banco criado com sucesso!")
            Dim criado = Banco()
            Assert.Equal("BANCO TESTE|1234|NITEROI", String.Join("|", criado(0)("nmbco"), criado(0)("nrag"), criado(0)("cidade")))

            Abrir(tela, "341")
            Assert.Equal(criado(0)("ban_id") & "|BANCO TESTE|1234", p.Ui(Function() String.Join("|", {"txtBanId", "txtNmBco", "txtAgencia"}.Select(Function(c) Programa.Controle(tela, c).Text))))
            Digitar(tela, "txtNmBco", "BANCO ALTERADO")
            Clicar(tela, "cmdSalvar", "Banco atualizado com sucesso!")
            ' Single also proves that the save changed the existing row rather than adding a
            ' second one.
            Assert.Equal("BANCO ALTERADO", Banco().Rows.Cast(Of DataRow)().Single()("nmbco"))

            Abrir(tela, "341")
            ' The delete asks for confirmation, and Yes lets it go ahead.
            p.Caixas.Resposta = DialogResult.Yes
            Clicar(tela, "cmdExcluir", "Banco excluído com sucesso!")
            Assert.Equal(0, Banco().Rows.Count)
            Assert.DoesNotContain("341", p.Ui(Function() CType(Programa.Controle(tela, "lvwBancos"), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToList()))
        Finally
            ' The answer is reset so that a later test's boxes are not answered Yes.
            p.Caixas.Resposta = DialogResult.None
            p.Ui(Sub() tela.Close())
            repositorioBase.Executar("DELETE FROM `bancos` WHERE `nrbco` = '341'")
        End Try
    End Sub

End Class
