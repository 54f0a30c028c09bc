Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports dalmera.UI.Desktop
Imports Xunit

' The desktop program from its own entry point, as mono runs it (frmLogin, the company list, the main menu), on an
' STA thread of its own, against the rows of database/920_inicio_desktop.sql and the registry values that
' scripts/start-desktop.sh writes. The test's thread drives it as a user does; Caixas, on the program's thread,
' keeps and answers its message boxes. Use, for screens opened from their menu item:
'
'   <Collection("Programa")>                  ' one start a process, logged in as suporte, PRITAVEX chosen
'   Public Class MinhasTelasTests
'       Private ReadOnly p As Programa
'       Public Sub New(p As Programa)
'           Me.p = p
'       End Sub
'       <Fact> Public Sub Tela_Faz()
'           p.Menu("mnuMovimentacaoArquivos_NF3E_Exportar")       ' the item clicked on the program's thread
'           Dim tela = p.Tela("frmExportaNF3E")                   ' waits for the visible form, its Load ended
'           p.Ui(Sub() ...)                                       ' code on the program's thread: controls, clicks,
'                                                                 ' asserts (thrown back here)
'           Assert.Contains("...", p.Caixas.Textos)               ' the boxes' texts (of the whole collection)
'           p.Ui(Sub() tela.Close())                              ' a test closes what it opened
'       End Sub
'   End Class
'
' p.Caixas.Resposta = DialogResult.Yes answers the next boxes Yes (set it back to None). A click that opens a modal
' window goes through p.Post (p.Ui waits for its code to end), then p.Tela or p.Esperar. The collection runs before
' or after the other classes, never with them. New Programa(login, senha) is a run of its own (InicioTests): the
' program starts again in the same process once the previous run has ended (Dispose closes its windows).
Public Class Programa
    Implements IDisposable

    Public Caixas As Caixas
    Private alvo As Control
    Private erro As Exception
    Private ReadOnly fio As Thread

    ' The collection's start (xunit takes a fixture's one public constructor).
    Public Sub New()
        Me.New("suporte", "suporte")
        Principal()
    End Sub

    ' Starts the program and, at frmLogin, types the login and password and clicks Entrar. The signed-in user of a
    ' previous run is cleared as a new process has it: frmLogin, given arguments (the test runner's), enters again
    ' as vUsuario.
    Friend Sub New(login As String, senha As String)
        vUsuario = Nothing
        Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v3.5", "Install", 1, RegistryValueKind.DWord)
        Dim chave As String = "HKEY_CURRENT_USER\Software\CalvaBex\Fatf.net"
        Registry.SetValue(chave, "MySqlHostName", "127.0.0.1")
        Registry.SetValue(chave, "MySqlPort", "3306")
        Registry.SetValue(chave, "MySqlUserName", "dalmera")
        Registry.SetValue(chave, "MySqlPassWord", Crypt("dalmera"))
        fio = New Thread(
            Sub()
                Try
                    Using caixas As New Caixas(), controle As New Control()
                        Me.Caixas = caixas
                        Dim criado = controle.Handle
                        alvo = controle
                        ' Mono's WindowsFormsSynchronizationContext posts (a BackgroundWorker's end) to one static
                        ' control, made on the first thread that needed it: this run's thread is the one that pumps.
                        GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, controle)
                        AppDomain.CurrentDomain.ExecuteAssembly(GetType(frmLogin).Assembly.Location)
                    End Using
                Catch ex As Exception
                    erro = ex
                End Try
            End Sub) With {.IsBackground = True}
        fio.SetApartmentState(ApartmentState.STA)
        fio.Start()
        Entrar(login, senha)
    End Sub

    ' Runs f on the program's thread and returns its result; its exception (a failed Assert) is thrown here, and
    ' the program's end (an exception that nothing caught ends it) while it waits.
    Public Function Ui(Of T)(f As Func(Of T)) As T
        Dim resultado As T
        Dim falha As Exception = Nothing
        Dim pedido = alvo.BeginInvoke(New MethodInvoker(Sub()
                                                            Try
                                                                resultado = f()
                                                            Catch ex As Exception
                                                                falha = ex
                                                            End Try
                                                        End Sub))
        While Not pedido.AsyncWaitHandle.WaitOne(200)
            If Terminou Then Throw New Exception("o programa terminou", erro)
        End While
        If falha IsNot Nothing Then ExceptionDispatchInfo.Capture(falha).Throw()
        Return resultado
    End Function

    Public Sub Ui(a As Action)
        Ui(Function()
               a()
               Return 0
           End Function)
    End Sub

    Public ReadOnly Property Terminou As Boolean
        Get
            Return Not fio.IsAlive
        End Get
    End Property

    ' Hands a to the program's thread and returns at once (clicks that open modal windows).
    Public Sub Post(a As Action)
        alvo.BeginInvoke(a)
    End Sub

    ' Waits until cond, run on the program's thread, holds.
    Public Sub Esperar(cond As Func(Of Boolean), Optional segundos As Integer = 60)
        Dim fim = Date.Now.AddSeconds(segundos)
        Do
            If Terminou Then Throw New Exception("o programa terminou", erro)
            If alvo IsNot Nothing AndAlso Ui(cond) Then Return
            Thread.Sleep(200)
        Loop While Date.Now < fim
        Dim nomes = String.Join(", ", Ui(Function() Abertas().Select(Function(f) f.GetType().Name)))
        ' The windows left open would hold the next tests: closed, the newest first, all but the menu.
        Post(Sub() Abertas().Where(Function(f) f.GetType().Name <> "frmPrincipal").Reverse().ToList().ForEach(Sub(f) f.Close()))
        Throw New TimeoutException("abertas: " & nomes)
    End Sub

    ' Closes what a test left open, all but the menu, the newest first (a modal window ends its loop before the one
    ' below it), and waits until they are closed.
    Public Sub Fechar()
        Esperar(Function()
                    Dim restantes = Abertas().Where(Function(f) f.GetType().Name <> "frmPrincipal").ToList()
                    If restantes.Count > 0 Then restantes.Last().Close()
                    Return restantes.Count = 0
                End Function, 10)
    End Sub

    ' The visible forms (Mono keeps closed forms in OpenForms, hidden); on the program's thread.
    Public Shared Function Abertas() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).ToList()
    End Function

    Public Shared Function Aberta(tipo As String) As Form
        Return Abertas().FirstOrDefault(Function(f) f.GetType().Name = tipo)
    End Function

    ' Whether a form's Load runs below (its wait window and message boxes pump messages): a screen is ready once
    ' its Load has ended.
    Public Shared Function Carregando() As Boolean
        Return New StackTrace().GetFrames().Any(Function(q) q.GetMethod().Name = "OnLoad")
    End Function

    ' Waits for a visible form of that type name, its Load ended.
    Public Function Tela(tipo As String) As Form
        Esperar(Function() Aberta(tipo) IsNot Nothing AndAlso Not Carregando())
        Return Ui(Function() Aberta(tipo))
    End Function

    ' The control of that name, at any depth (Mono's Controls.Find does not look inside containers).
    Public Shared Function Controle(pai As Control, nome As String) As Control
        For Each c As Control In pai.Controls
            Dim achado = If(c.Name = nome, c, Controle(c, nome))
            If achado IsNot Nothing Then Return achado
        Next
        Return Nothing
    End Function

    ' The menu item of that name, at any depth (Mono's Items.Find looks at one level only).
    Public Shared Function Item(itens As ToolStripItemCollection, nome As String) As ToolStripItem
        For Each i As ToolStripItem In itens
            If i.Name = nome Then Return i
            Dim menu = TryCast(i, ToolStripMenuItem)
            Dim achado = If(menu Is Nothing, Nothing, Item(menu.DropDownItems, nome))
            If achado IsNot Nothing Then Return achado
        Next
        Return Nothing
    End Function

    Public Sub Entrar(login As String, senha As String)
        Dim tela = Me.Tela("frmLogin")
        Ui(Sub()
               Controle(tela, "txtUsuario").Text = login
               Controle(tela, "txtSenha").Text = senha
           End Sub)
        Post(Sub() CType(Controle(tela, "btEntrar"), Button).PerformClick())
    End Sub

    ' After a right login: picks PRITAVEX in the company list (in its own message loop: selecting it from elsewhere
    ' throws under Mono) and returns frmPrincipal once its Load has ended (the status bar shows the company's
    ' database and no other window is open).
    Public Function Principal() As Form
        Dim escolhida As Boolean = False
        Esperar(Function()
                    Dim regional = Aberta("frmSelecionarRegional")
                    Dim empresa = If(regional Is Nothing OrElse escolhida, Nothing, CType(Controle(regional, "lvwEmpresas"), ListView).Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.Text = "PRITAVEX"))
                    If empresa IsNot Nothing Then
                        escolhida = True
                        regional.BeginInvoke(New MethodInvoker(Sub()
                                                                   empresa.Selected = True
                                                                   CType(Controle(regional, "btSelecionar"), Button).PerformClick()
                                                               End Sub))
                    End If
                    Dim menu = Aberta("frmPrincipal")
                    Return menu IsNot Nothing AndAlso Abertas().Count = 1 AndAlso Not Carregando() AndAlso
                           Item(CType(Controle(menu, "BarraEstado"), StatusStrip).Items, "labelNomeDatabase").Text = "fatf_PRITAVEX"
                End Function, 120)
        ' ModuloGlobal takes the database of its generic registers (gstrDataBase) from vMySqlDataBase once a process, when
        ' first used: in a new process, after the company is chosen. A run before this one in the same process (a refused
        ' login of InicioTests) may have used it first, so it gets the chosen company's database, as a new process has it.
        Ui(Sub() GetType(frmLogin).Assembly.GetType("dalmera.UI.Desktop.ModuloGlobal").GetField("gstrDataBase").SetValue(Nothing, vMySqlDataBase))
        Return Ui(Function() Aberta("frmPrincipal"))
    End Function

    ' Clicks the button (the report viewer is modal) and returns the tables of the report the viewer shows, closing it.
    Public Function Relatorio(botao As Button) As List(Of DataTable)
        Post(AddressOf botao.PerformClick)
        Return ProximoRelatorio()
    End Function

    ' The tables of the report the viewer shows next (the Crystal stand-in keeps a copy of its data source), closing it.
    Public Function ProximoRelatorio() As List(Of DataTable)
        Dim visor = Tela("frmViewRelatorios")
        Return Ui(Function()
                      Dim rpt = visor.GetType().GetField("rpt").GetValue(visor)
                      Dim tabelas = rpt.GetType().BaseType.BaseType.GetProperty("Tabelas", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                      visor.Close()
                      Return CType(tabelas.GetValue(rpt), IEnumerable(Of DataTable)).ToList()
                  End Function)
    End Function

    ' Runs the statement in a session of its own, as another workstation's screen does; one that this session refuses
    ' (a table it has none of) changes nothing and is let go.
    Public Shared Sub OutraEstacao(sql As String)
        Using outra As New MySql.Data.MySqlClient.MySqlConnection(dalmera.BLL.Repositorio.repositorioGlobal.StringConexao())
            outra.Open()
            Try
                Call New MySql.Data.MySqlClient.MySqlCommand(sql, outra).ExecuteNonQuery()
            Catch ex As MySql.Data.MySqlClient.MySqlException
            End Try
        End Using
    End Sub

    ' Clicks the main menu's item of that name, as a user does (a disabled item does nothing).
    Public Sub Menu(nome As String)
        Dim principal = Tela("frmPrincipal")
        Dim opcao = Ui(Function() Item(CType(Controle(principal, "MenuPrincipal"), MenuStrip).Items, nome))
        Assert.True(opcao IsNot Nothing, "no menu item " & nome)
        Post(AddressOf opcao.PerformClick)
    End Sub

    ' Closes the program's windows, as a user closes them, and waits for its end.
    Public Sub Dispose() Implements IDisposable.Dispose
        If fio.IsAlive Then Ui(Sub() Abertas().OrderBy(Function(f) f.GetType().Name = "frmPrincipal").ToList().ForEach(Sub(f) f.Close()))
        Assert.True(fio.Join(TimeSpan.FromMinutes(1)), "o programa não terminou")
    End Sub
End Class

<CollectionDefinition("Programa")>
Public Class ProgramaColecao
    Implements ICollectionFixture(Of Programa)
End Class
