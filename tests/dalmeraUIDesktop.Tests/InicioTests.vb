Imports System.Windows.Forms
Imports Xunit

' The desktop program from its own start (Programa): each test is a run of its own, from frmLogin to the main menu
' with the company chosen, as the seeded users of database/920_inicio_desktop.sql.
Public Class InicioTests

    Private Shared Function Menu(principal As Form) As ToolStripItemCollection
        Return CType(Programa.Controle(principal, "MenuPrincipal"), MenuStrip).Items
    End Function

    <Fact>
    Public Sub SenhaErradaRecusada_DepoisEntraEscolheEmpresa_MenuComAsPermissoesDoPerfil()
        Using p As New Programa("operador", "errada")
            p.Esperar(Function() p.Caixas.Textos.Contains("A senha digitada está incorreta!"))
            ' Refused: frmLogin stays open and frmPrincipal was not shown.
            Assert.True(p.Ui(Function() Programa.Aberta("frmLogin") IsNot Nothing AndAlso
                                        Not Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType().Name = "frmPrincipal")))
            p.Entrar("operador", "operador")
            Dim principal = p.Principal()
            Dim habilitados = p.Ui(Function() {"mnuCadastros", "mnuCadastros_UnidadesConsumidoras", "mnuLeiturasFaturamento", "tsmiArrecadacao",
                                               "mnuCadastros_Enderecos_Bairros", "mnuRelatorio", "mnuFerramentas", "mnuManutencao"}.
                                              ToDictionary(Function(n) n, Function(n) Programa.Item(Menu(principal), n).Enabled))
            Assert.Equal("PRITAVEX ENERGIA", p.Ui(Function() principal.Text))
            Assert.DoesNotContain(p.Caixas.Textos, Function(t) t.StartsWith("Ocorreu"))
            ' Profile 1 of permissao_menu_det: these enabled, the others disabled; Manutenção only for admin and suporte.
            Assert.True(habilitados("mnuCadastros") AndAlso habilitados("mnuCadastros_UnidadesConsumidoras") AndAlso
                        habilitados("mnuLeiturasFaturamento") AndAlso habilitados("tsmiArrecadacao") AndAlso habilitados("mnuCadastros_Enderecos_Bairros"))
            Assert.False(habilitados("mnuRelatorio") OrElse habilitados("mnuFerramentas") OrElse habilitados("mnuManutencao"))
        End Using
    End Sub

    ' suporte has no profile: frmPrincipal gives it every item, Manutenção and New Cadastros shown.
    <Fact>
    Public Sub Suporte_MenuInteiroHabilitado()
        Using p As New Programa()
            Dim desabilitados As New List(Of String)
            Dim percorrer As Action(Of ToolStripItemCollection) =
                Sub(itens)
                    For Each i As ToolStripItem In itens
                        If Not i.Enabled Then desabilitados.Add(i.Name)
                        If TypeOf i Is ToolStripMenuItem Then percorrer(CType(i, ToolStripMenuItem).DropDownItems)
                    Next
                End Sub
            Dim principal = p.Tela("frmPrincipal")
            Dim mostrados = p.Ui(Function()
                                     percorrer(Menu(principal))
                                     Return Programa.Item(Menu(principal), "mnuManutencao").Available AndAlso Programa.Item(Menu(principal), "mnuNewCadastros").Available
                                 End Function)
            Assert.Empty(desabilitados)
            Assert.True(mostrados)
            Assert.DoesNotContain(p.Caixas.Textos, Function(t) t.StartsWith("Ocorreu"))
        End Using
    End Sub

End Class
