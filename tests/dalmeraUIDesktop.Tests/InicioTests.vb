Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports dalmera.UI.Desktop
Imports Xunit

' The desktop program from its own start, as mono runs it: its entry point (frmLogin; frmPrincipal, which shows
' frmSelecionarRegional; the menu), against the rows of database/920_inicio_desktop.sql and the registry values
' that scripts/start-desktop.sh writes. A timer made on the program's thread ticks in its message loop and plays
' the user; Caixas answers the message boxes.
Public Class InicioTests

    Public Sub New()
        Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v3.5", "Install", 1, RegistryValueKind.DWord)
        Dim chave As String = "HKEY_CURRENT_USER\Software\CalvaBex\Fatf.net"
        Registry.SetValue(chave, "MySqlHostName", "127.0.0.1")
        Registry.SetValue(chave, "MySqlPort", "3306")
        Registry.SetValue(chave, "MySqlUserName", "dalmera")
        Registry.SetValue(chave, "MySqlPassWord", Crypt("dalmera"))
        ' Each start is a new process: nobody has logged in yet.
        vUsuario = New DadosUsuario()
    End Sub

    ' Runs the program's entry point on a thread of its own until its last form closes. At the first tick that
    ' finds frmLogin (and no message box open) it logs in as operador with the password given; each later tick hands
    ' passo the open forms and the texts of the boxes so far; when it returns True they are closed.
    Private Function Executar(senha As String, passo As Func(Of List(Of Form), List(Of String), Boolean)) As List(Of String)
        Dim textos As List(Of String) = Nothing
        Dim erro As Exception = Nothing
        Dim programa As New Thread(
            Sub()
                Try
                    Using caixas As New Caixas(), relogio As New Windows.Forms.Timer() With {.Interval = 200}
                        textos = caixas.Textos
                        Dim entrou As Boolean = False
                        Dim fim As Boolean = False
                        AddHandler relogio.Tick,
                            Sub()
                                Dim abertos = Application.OpenForms.Cast(Of Form)().ToList()
                                If fim OrElse abertos.Any(Function(f) f.GetType().Name = "MessageBoxForm") Then Return
                                Dim login = Aberto(abertos, "frmLogin")
                                If Not entrou Then
                                    If login IsNot Nothing Then Entrar(login, "operador", senha)
                                    entrou = login IsNot Nothing
                                ElseIf passo(abertos, textos) Then
                                    fim = True
                                    abertos.ForEach(Sub(f) f.Close())
                                End If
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
        Assert.True(programa.Join(TimeSpan.FromMinutes(3)), "o programa não terminou")
        If erro IsNot Nothing Then Throw New Exception("o programa falhou", erro)
        Return textos
    End Function

    Private Shared Function Aberto(abertos As List(Of Form), tipo As String) As Form
        Return abertos.FirstOrDefault(Function(f) f.GetType().Name = tipo AndAlso f.Visible)
    End Function

    ' Types the login and password and clicks Entrar once the tick has returned (the click opens modal windows).
    Private Shared Sub Entrar(login As Form, usuario As String, senha As String)
        login.Controls.Find("txtUsuario", True)(0).Text = usuario
        login.Controls.Find("txtSenha", True)(0).Text = senha
        Dim botao = CType(login.Controls.Find("btEntrar", True)(0), Button)
        login.BeginInvoke(New MethodInvoker(AddressOf botao.PerformClick))
    End Sub

    <Fact>
    Public Sub Entrar_EscolherEmpresa_MenuComAsPermissoesDoPerfil()
        Dim escolheu As Boolean = False
        Dim titulo As String = Nothing
        Dim habilitados As New Dictionary(Of String, Boolean)
        Dim textos = Executar("operador",
            Function(abertos, caixas)
                Dim regional = Aberto(abertos, "frmSelecionarRegional")
                Dim principal = Aberto(abertos, "frmPrincipal")
                If regional IsNot Nothing Then
                    ' More than one company listed: pick the seeded one.
                    Dim lista = CType(regional.Controls.Find("lvwEmpresas", True)(0), ListView)
                    Dim empresa = lista.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.Text = "PRITAVEX")
                    If Not escolheu AndAlso empresa IsNot Nothing Then
                        escolheu = True
                        empresa.Selected = True
                        Dim botao = CType(regional.Controls.Find("btSelecionar", True)(0), Button)
                        regional.BeginInvoke(New MethodInvoker(AddressOf botao.PerformClick))
                    End If
                ElseIf principal IsNot Nothing AndAlso abertos.Count = 1 Then
                    ' frmPrincipal_Load has run to its end.
                    titulo = principal.Text
                    Dim menu = CType(principal.Controls.Find("MenuPrincipal", True)(0), MenuStrip)
                    For Each nome In {"mnuCadastros", "mnuCadastros_UnidadesConsumidoras", "mnuLeiturasFaturamento", "tsmiArrecadacao",
                                      "mnuCadastros_Enderecos_Bairros", "mnuRelatorio", "mnuFerramentas", "mnuManutencao"}
                        habilitados(nome) = menu.Items.Find(nome, True)(0).Enabled
                    Next
                    Return True
                End If
                Return False
            End Function)

        Assert.Equal("PRITAVEX ENERGIA", titulo)
        Assert.DoesNotContain(textos, Function(t) t.StartsWith("Ocorreu"))
        ' Profile 1 of permissao_menu_det: these enabled, the others disabled; Manutenção only for admin and suporte.
        Assert.True(habilitados("mnuCadastros") AndAlso habilitados("mnuCadastros_UnidadesConsumidoras") AndAlso
                    habilitados("mnuLeiturasFaturamento") AndAlso habilitados("tsmiArrecadacao"))
        Assert.False(habilitados("mnuCadastros_Enderecos_Bairros") OrElse habilitados("mnuRelatorio") OrElse
                     habilitados("mnuFerramentas") OrElse habilitados("mnuManutencao"))
    End Sub

    <Fact>
    Public Sub SenhaErrada_LoginContinuaAberto()
        Dim loginAberto As Boolean = False
        Dim principalAberto As Boolean = True
        Executar("errada",
            Function(abertos, caixas)
                If caixas.Contains("A senha digitada está incorreta!") Then
                    loginAberto = Aberto(abertos, "frmLogin") IsNot Nothing
                    principalAberto = abertos.Any(Function(f) f.GetType().Name = "frmPrincipal")
                    Return True
                End If
                Return False
            End Function)

        Assert.True(loginAberto)
        Assert.False(principalAberto)
    End Sub

End Class
