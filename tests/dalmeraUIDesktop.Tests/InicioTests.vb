Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports dalmera.UI.Desktop
Imports Xunit

' The desktop program from its own start, as mono runs it: its entry point (frmLogin; frmPrincipal, which shows
' frmSelecionarRegional; the menu), against the rows of database/920_inicio_desktop.sql and the registry values
' that scripts/start-desktop.sh writes. A timer made on the program's thread ticks in its message loop and plays
' the user; Caixas answers the message boxes. One start a test process: the program's default forms and module
' variables live as long as the process.
Public Class InicioTests

    Public Sub New()
        Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v3.5", "Install", 1, RegistryValueKind.DWord)
        Dim chave As String = "HKEY_CURRENT_USER\Software\CalvaBex\Fatf.net"
        Registry.SetValue(chave, "MySqlHostName", "127.0.0.1")
        Registry.SetValue(chave, "MySqlPort", "3306")
        Registry.SetValue(chave, "MySqlUserName", "dalmera")
        Registry.SetValue(chave, "MySqlPassWord", Crypt("dalmera"))
    End Sub

    ' Runs the program's entry point on a thread of its own until its last form closes. Each tick with no message
    ' box open hands passo the open forms and the texts of the boxes so far; when it returns True (or fails) the
    ' visible forms are closed, as a user closes the program's window (Mono keeps closed forms in OpenForms, hidden).
    Private Function Executar(passo As Func(Of List(Of Form), List(Of String), Boolean)) As List(Of String)
        Dim textos As List(Of String) = Nothing
        Dim erro As Exception = Nothing
        Dim programa As New Thread(
            Sub()
                Try
                    Using caixas As New Caixas(), relogio As New Windows.Forms.Timer() With {.Interval = 200}
                        textos = caixas.Textos
                        Dim fim As Boolean = False
                        AddHandler relogio.Tick,
                            Sub()
                                Dim abertos = Application.OpenForms.Cast(Of Form)().ToList()
                                If fim OrElse abertos.Any(Function(f) f.GetType().Name = "MessageBoxForm") Then Return
                                ' A failing step ends the run (an exception here would reach the program's own Catch).
                                Try
                                    fim = passo(abertos, textos)
                                Catch ex As Exception
                                    erro = ex
                                    fim = True
                                End Try
                                If fim Then abertos.Where(Function(f) f.Visible).ToList().ForEach(Sub(f) f.Close())
                            End Sub
                        relogio.Start()
                        AppDomain.CurrentDomain.ExecuteAssembly(GetType(frmLogin).Assembly.Location)
                    End Using
                Catch ex As Exception
                    erro = ex
                End Try
            End Sub) With {.IsBackground = True}
        programa.SetApartmentState(ApartmentState.STA)
        programa.Start()
        Assert.True(programa.Join(TimeSpan.FromMinutes(3)), "o programa não terminou" & If(erro Is Nothing, "", ": " & erro.GetType().Name & ": " & erro.Message))
        If erro IsNot Nothing Then Throw New Exception("o programa falhou: " & erro.GetType().Name & ": " & erro.Message)
        Return textos
    End Function

    Private Shared Function Aberto(abertos As List(Of Form), tipo As String) As Form
        Return abertos.FirstOrDefault(Function(f) f.GetType().Name = tipo AndAlso f.Visible)
    End Function

    ' The control of that name, at any depth (Mono's Controls.Find does not look inside containers).
    Private Shared Function Controle(pai As Control, nome As String) As Control
        For Each c As Control In pai.Controls
            Dim achado = If(c.Name = nome, c, Controle(c, nome))
            If achado IsNot Nothing Then Return achado
        Next
        Return Nothing
    End Function

    ' The menu item of that name, at any depth (Mono's Items.Find looks at one level only).
    Private Shared Function Item(itens As ToolStripItemCollection, nome As String) As ToolStripItem
        For Each i As ToolStripItem In itens
            If i.Name = nome Then Return i
            Dim menu = TryCast(i, ToolStripMenuItem)
            Dim achado = If(menu Is Nothing, Nothing, Item(menu.DropDownItems, nome))
            If achado IsNot Nothing Then Return achado
        Next
        Return Nothing
    End Function

    ' Types the login and password and clicks Entrar once the tick has returned (the click opens modal windows).
    Private Shared Sub Entrar(login As Form, senha As String)
        Controle(login, "txtUsuario").Text = "operador"
        Controle(login, "txtSenha").Text = senha
        Dim botao = CType(Controle(login, "btEntrar"), Button)
        login.BeginInvoke(New MethodInvoker(AddressOf botao.PerformClick))
    End Sub

    <Fact>
    Public Sub SenhaErradaRecusada_DepoisEntraEscolheEmpresa_MenuComAsPermissoesDoPerfil()
        Dim etapa As Integer = 0
        Dim recusada As Boolean = False
        Dim titulo As String = Nothing
        Dim habilitados As New Dictionary(Of String, Boolean)
        Dim textos = Executar(
            Function(abertos, caixas)
                Dim login = Aberto(abertos, "frmLogin")
                Dim regional = Aberto(abertos, "frmSelecionarRegional")
                Dim principal = Aberto(abertos, "frmPrincipal")
                If etapa = 0 AndAlso login IsNot Nothing Then
                    Entrar(login, "errada")
                    etapa = 1
                ElseIf etapa = 1 AndAlso caixas.Contains("A senha digitada está incorreta!") Then
                    ' Refused: frmLogin stays open and frmPrincipal was not shown.
                    recusada = login IsNot Nothing AndAlso Not abertos.Any(Function(f) f.GetType().Name = "frmPrincipal")
                    Entrar(login, "operador")
                    etapa = 2
                ElseIf etapa = 2 AndAlso regional IsNot Nothing Then
                    ' The company list waits for a choice (it chooses by itself when it lists one): pick the seeded one,
                    ' in the form's own message loop (selecting from the timer's tick throws under Mono).
                    Dim empresa = CType(Controle(regional, "lvwEmpresas"), ListView).Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.Text = "PRITAVEX")
                    If empresa Is Nothing Then Return False
                    Dim botao = CType(Controle(regional, "btSelecionar"), Button)
                    regional.BeginInvoke(New MethodInvoker(Sub()
                                                               empresa.Selected = True
                                                               botao.PerformClick()
                                                           End Sub))
                    etapa = 3
                ElseIf etapa >= 2 AndAlso principal IsNot Nothing AndAlso abertos.All(Function(f) f Is principal OrElse Not f.Visible) AndAlso
                       Item(CType(Controle(principal, "BarraEstado"), StatusStrip).Items, "labelNomeDatabase").Text = "fatf_PRITAVEX" Then
                    ' The company was chosen (the status bar shows its database once the list has closed) and
                    ' frmPrincipal_Load has run to its end (its wait window is closed).
                    titulo = principal.Text
                    Dim menu = CType(Controle(principal, "MenuPrincipal"), MenuStrip)
                    For Each nome In {"mnuCadastros", "mnuCadastros_UnidadesConsumidoras", "mnuLeiturasFaturamento", "tsmiArrecadacao",
                                      "mnuCadastros_Enderecos_Bairros", "mnuRelatorio", "mnuFerramentas", "mnuManutencao"}
                        habilitados(nome) = Item(menu.Items, nome).Enabled
                    Next
                    Return True
                End If
                Return False
            End Function)

        Assert.True(recusada)
        Assert.Equal("PRITAVEX ENERGIA", titulo)
        Assert.DoesNotContain(textos, Function(t) t.StartsWith("Ocorreu"))
        ' Profile 1 of permissao_menu_det: these enabled, the others disabled; Manutenção only for admin and suporte.
        Assert.True(habilitados("mnuCadastros") AndAlso habilitados("mnuCadastros_UnidadesConsumidoras") AndAlso
                    habilitados("mnuLeiturasFaturamento") AndAlso habilitados("tsmiArrecadacao"))
        Assert.False(habilitados("mnuCadastros_Enderecos_Bairros") OrElse habilitados("mnuRelatorio") OrElse
                     habilitados("mnuFerramentas") OrElse habilitados("mnuManutencao"))
    End Sub

End Class
