Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.Desktop
Imports Xunit

' frmCadUniCronograma (built, with no menu item) in the program started as suporte: a schedule of a group and a process
' saved through the registers' generic save, then found again with the names its lookups show.
<Collection("Programa")>
Public Class CadUniCronogramaTests
    Private ReadOnly p As Programa

    Public Sub New(p As Programa)
        Me.p = p
    End Sub

    <Fact>
    Public Sub Cronograma_SalvaELocalizaComOsNomesDoGrupoEDoProcesso()
        Dim limpar As Action = Sub() repositorioBase.Executar("DELETE FROM `caduni_cronograma` WHERE `ano` = 2031; DELETE FROM `caduni_grupos` WHERE `aneel` = 'T31'; DELETE FROM `caduni_processos` WHERE `descricao` = 'PROCESSO T31'")
        limpar()
        repositorioBase.Executar("INSERT INTO `caduni_grupos` (`aneel`, `ano`, `descricao`) VALUES ('T31', '2031', 'GRUPO T31'); INSERT INTO `caduni_processos` (`descricao`) VALUES ('PROCESSO T31')")
        Dim grupo = repositorioBase.ConsultarTabela("SELECT `id` FROM `caduni_grupos` WHERE `aneel` = 'T31'").Rows(0)(0).ToString()
        Dim processo = repositorioBase.ConsultarTabela("SELECT `id` FROM `caduni_processos` WHERE `descricao` = 'PROCESSO T31'").Rows(0)(0).ToString()
        ' A Friend class of the program: made by name, its SetaCodigo called late-bound.
        ' Under Mono its Load may run after Show has returned: the test goes on once the Load has ended.
        p.Post(Sub() CType(Activator.CreateInstance(GetType(frmLogin).Assembly.GetType("dalmera.UI.Desktop.frmCadUniCronograma")), Form).Show())
        Dim tela As Object = p.Tela("frmCadUniCronograma")
        Dim campos As Func(Of String) = Function() p.Ui(Function() String.Join("|", {"txtAno", "txtDescricao_Caduni_Grupos", "txtDescricao_Caduni_Processos"}.Select(Function(c) Programa.Controle(tela, c).Text)))
        Try
            p.Ui(Sub()
                     CType(Programa.Controle(tela, "cmdNovo"), Button).PerformClick()
                     Programa.Controle(tela, "txtAno").Text = "2031"
                     tela.SetaCodigo("caduni_grupos", grupo)
                     tela.SetaCodigo("caduni_processos", processo)
                 End Sub)
            Assert.Equal("2031|GRUPO T31|PROCESSO T31", campos())
            p.Ui(Sub() CType(Programa.Controle(tela, "cmdSalvar"), Button).PerformClick())
            Dim salvo = repositorioBase.ConsultarTabela("SELECT `id`, `id_caduni_grupos`, `id_caduni_processos` FROM `caduni_cronograma` WHERE `ano` = 2031").Rows.Cast(Of DataRow)().Single()
            Assert.Equal(grupo & "|" & processo, salvo(1) & "|" & salvo(2))

            p.Ui(Sub()
                     CType(Programa.Controle(tela, "cmdNovo"), Button).PerformClick()
                     tela.SetaCodigo("caduni_cronograma", salvo(0).ToString())
                 End Sub)
            Assert.Equal("2031|GRUPO T31|PROCESSO T31", campos())
        Finally
            p.Ui(Sub() tela.Close())
            limpar()
        End Try
    End Sub


    ' The registers' key filter (ctrl_form_FormControlKeyPress): a decimal box (tag 14, VariantType.Decimal) takes digits
    ' and one comma, a dot typed becoming it, and refuses letters; a text box takes letters even after a comma.
    <Fact>
    Public Sub FiltroDeTeclas_CaixaDecimalSoNumerosEUmaVirgula()
        Dim filtro = GetType(frmLogin).Assembly.GetType("dalmera.UI.Desktop.ModuloGlobal").GetMethod("ctrl_form_FormControlKeyPress")
        Dim tecla As Func(Of String, String, Char, Short) =
            Function(tag, texto, c) p.Ui(Function()
                                            Dim args As Object() = {New TextBox With {.Tag = tag, .Text = texto}, CShort(AscW(c))}
                                            filtro.Invoke(Nothing, args)
                                            Return CShort(args(1))
                                        End Function)
        Assert.Equal({0S, 44S, 53S, 0S, 97S}, {tecla("14", "12", "a"c), tecla("14", "12", "."c), tecla("14", "12", "5"c), tecla("14", "12,5", ","c),
                                                tecla("8", "Rua D'Ávila, 10", "a"c)})
    End Sub

End Class
