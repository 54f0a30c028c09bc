' UI tests that open the tools of the Ferramentas menu, and some reports, in the running program
' and drive their controls from code, then check the outcome in the database, the registry or the
' message boxes shown. Each test first puts its own rows, registry values or files in place, acts
' through the screen, and in a Finally block deletes or restores what it touched, so the shared
' database is left as it was even when an assertion fails. Screen work is wrapped in p.Ui, and
' returned values are copied out before the screen is disposed. Tests in the second class also
' call p.Fechar after each test.
Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.Desktop
Imports Xunit

' The tools of Ferramentas opened from their menu item in the running program.
Partial Public Class EventosTelasTests

    ''' <summary>
    ''' xUnit does not run tests of the same named collection in parallel, so these tests take turns
    ''' with the other "Programa" tests on the one program and database.
    ''' </summary>
    <Collection("Programa")>
    Public Class FerramentasPeloMenu
        ''' <summary>
        ''' Set once by the constructor; every test in the class drives the program through it.
        ''' </summary>
        Private ReadOnly p As Programa

        ''' <summary>
        ''' xUnit builds a new instance of the class for each test and passes in the object shared
        ''' by the "Programa" collection.
        ''' </summary>
        Public Sub New(p As Programa)
            Me.p = p
        End Sub

        ' A new profile with Cadastros ticked and then one of its items unticked (which unticks Cadastros): its rows carry
        ' the items' names in upper case, as the main menu compares them, and the profile read back after the save shows
        ' each item as saved, the other items of Cadastros still ticked.
        <Fact>
        Public Sub Permissoes_NovoPerfilRelidoComOsItensMarcados()
            ' The menu item is clicked by its name, and the screen it opens is then looked up by
            ' the form's name.
            p.Menu("mnuFerramentas_Controle_Permissoes")
            Dim tela = p.Tela("frmCadastroPermissaoMenu")
            ' Filled from the saved code inside the UI delegate, so the database query can run
            ' outside it.
            Dim perfil As Integer
            Try
                p.Ui(Sub()
                         ' The Using disposes the screen when the delegate ends, even if an
                         ' assertion inside it fails.
                         Using tela
                             Item(Of ToolStripButton)(tela, "btNovo").PerformClick()
                             Item(Of TextBox)(tela, "txtDescricao").Text = "PERFIL DE TESTE"
                             Dim arvore = Item(Of TreeView)(tela, "tvPermissoes")
                             ' With searchAllChildren False, Find looks only at the top level,
                             ' where the Cadastros item sits; the child items are then found with
                             ' True, which searches the whole tree.
                             arvore.Nodes.Find("mnuCadastros", False)(0).Checked = True
                             arvore.Nodes.Find("mnuCadastros_UnidadesConsumidoras", True)(0).Checked = False
                             Item(Of ToolStripButton)(tela, "btSalvar").PerformClick()
                             ' The code box is filled by the save, so it is read only after
                             ' btSalvar; it keys the detail rows queried below.
                             perfil = CInt(Item(Of TextBox)(tela, "txtCodigo").Text)
                             Assert.False(arvore.Nodes.Find("mnuCadastros", False)(0).Checked)
                             Assert.False(arvore.Nodes.Find("mnuCadastros_UnidadesConsumidoras", True)(0).Checked)
                             Assert.True(arvore.Nodes.Find("mnuCadastros_Enderecos_Cidades", True)(0).Checked)
                             Assert.False(arvore.Nodes.Find("mnuRelatorio", False)(0).Checked)
                         End Using
                     End Sub)
                ' BINARY makes the MySQL comparison case-sensitive, so the row is found only if
                ' the name was stored in upper case.
                Dim linha = repositorioBase.ConsultarTabela("SELECT `habilitado` FROM `permissao_menu_det` WHERE `id_permissao` = " & perfil &
                                                           " AND `name` = BINARY 'MNUCADASTROS_ENDERECOS_CIDADES'").Rows
                ' A ticked item is stored as -1 in habilitado, the value CInt(True) gives in VB.
                Assert.Equal(-1, CInt(linha(0)(0)))
            Finally
                ' The cleanup is keyed on the description, not on perfil, because perfil stays 0
                ' if the delegate fails before reading the code. The LEFT JOIN also removes a
                ' header that has no detail rows.
                repositorioBase.Executar("DELETE `d`, `m` FROM `permissao_menu` `m` LEFT JOIN `permissao_menu_det` `d` USING (`id_permissao`) WHERE `m`.`descricao` = 'PERFIL DE TESTE'")
            End Try
        End Sub

        ' Saving a user rewrites only the companies the screen lists (the current one): a link to another company stays.
        <Fact>
        Public Sub Usuarios_SalvarMantemAsOutrasEmpresasDoUsuario()
            ' REPLACE inserts the extra link to another company, or overwrites it if an earlier
            ' run left it behind.
            repositorioBase.Executar("REPLACE INTO `selteza`.`usuario_empresa` (`id_usuario`, `empresa`, `id_sistema`, `id_permissao`) VALUES (900, 'outra', 1, 1)")
            Try
                p.Menu("mnuFerramentas_Controle_Usuarios")
                ' Declared As Object so that SetaCodigo, which is not a member of Form, is called
                ' by late binding.
                Dim tela As Object = p.Tela("frmCadastroUsuarios")
                p.Ui(Sub()
                         Using CType(tela, Form)
                             ' Loads user 900 into the screen the same way as picking it from the
                             ' search.
                             tela.SetaCodigo("usuarios", 900)
                             Item(Of ToolStripButton)(tela, "btSalvar").PerformClick()
                         End Using
                     End Sub)
                ' Exactly one row for the other company must remain after the save, not zero and
                ' not a duplicate.
                Assert.Equal(1L, CLng(repositorioBase.ConsultarTabela("SELECT COUNT(*) FROM `selteza`.`usuario_empresa` WHERE `id_usuario` = 900 AND `empresa` = 'outra'").Rows(0)(0)))
            Finally
                ' Clears every link of user 900, including any the screen wrote, and puts back the
                ' single link the user had before the test.
                repositorioBase.Executar("DELETE FROM `selteza`.`usuario_empresa` WHERE `id_usuario` = 900; " &
                                         "INSERT INTO `selteza`.`usuario_empresa` (`id_usuario`, `empresa`, `id_sistema`, `id_permissao`) VALUES (900, 'pritavex', 1, 1)")
            End Try
        End Sub

        ' Banco de Dados, Configurar, Nova: the name of a stored profile typed with a space after it is refused as taken,
        ' and the stored profile keeps its host.
        <Fact>
        Public Sub ConfigurarBanco_NovaComONomeDeUmPerfilEEspacoERecusada()
            ' Profiles are named by the values of this key, and their fields are stored under the
            ' detalhes subkey as "name;field".
            Const Conexoes As String = "HKEY_CURRENT_USER\Software\CalvaBex\Fatf.net\conexoes"
            ' Registry.SetValue creates the key if it is missing; the empty value is enough to
            ' make the profile name exist.
            Microsoft.Win32.Registry.SetValue(Conexoes, "LOJA TESTE", "")
            ' The host stored for the profile is checked after the refused attempt, to show
            ' nothing overwrote it.
            Microsoft.Win32.Registry.SetValue(Conexoes & "\detalhes", "LOJA TESTE;Host", "10.0.0.5")
            Try
                p.Menu("mnuFerramentas_BancoDados_Configurar")
                Dim tela = p.Tela("frmMySqlConfig")
                ' Nova opens the name dialog, which the next line fetches as a separate screen.
                p.Ui(Sub() Item(Of ToolStripButton)(tela, "btNova").PerformClick())
                Dim nome = p.Tela("frmMySqlConfigEdit")
                p.Ui(Sub()
                         ' The trailing space is deliberate: "LOJA TESTE " must still match the
                         ' stored "LOJA TESTE".
                         Item(Of TextBox)(nome, "txtNome").Text = "LOJA TESTE "
                         ' Calls the button's OnClick directly by name instead of PerformClick.
                         Disparar(Item(Of Button)(nome, "btConfirmar"), "OnClick", EventArgs.Empty)
                         nome.Close()
                         tela.Close()
                     End Sub)
                ' The box text is matched exactly, including the space at its end.
                Assert.Contains("Já existe um perfil com este nome! ", p.Caixas.Textos)
                Assert.Equal("10.0.0.5", Microsoft.Win32.Registry.GetValue(Conexoes & "\detalhes", "LOJA TESTE;Host", ""))
            Finally
                ' Both keys are opened writable; DeleteValue with False does not throw when a
                ' value was never written, so the same cleanup works however far the test got.
                Using chave = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\CalvaBex\Fatf.net\conexoes", True), detalhes = chave.OpenSubKey("detalhes", True)
                    chave.DeleteValue("LOJA TESTE", False)
                    ' Host, User, Pass and Port cover the fields a profile can hold, in case the
                    ' refused save wrote any of them.
                    For Each campo In {"Host", "User", "Pass", "Port"}
                        detalhes.DeleteValue("LOJA TESTE;" & campo, False)
                    Next
                End Using
            End Try
        End Sub

        ' Exporta Contabilidade, Listar: a residential invoice of class 9100 of the month is posted on the Residencial
        ' Normal (9100) line.
        <Fact>
        Public Sub ExportaContabilidade_ListaAFaturaDaClasse9100()
            ' The new invoice number is one past the highest; on an empty table IFNULL turns the
            ' NULL maximum into 0, giving 1.
            Dim numnf = CLng(repositorioBase.ConsultarTabela("SELECT IFNULL(MAX(`numnf`), 0) + 1 FROM `nf`").Rows(0)(0))
            ' The anonymous object's numnf property fills the @numnf parameter. The invoice is
            ' dated 02/2026 and class 9100, the month and class the listing is expected to show.
            repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, " &
                                     "`grupo`, `ta`, `codclas`, `itensserv`, `valortot`, `valorliq`, `flgst`, `datavenc`) VALUES (@numnf, '02/2026', 202602, " &
                                     "202602, '071', '01', '000001', 710001, 710001, '0710', 'B', '01B100', '9100', '030201009?150$;030202009?123.45$;', " &
                                     "123.45, 123.45, '', '2026-02-20')", New With {numnf})
            Try
                p.Menu("mnuFerramentas_ExportaContabilidade")
                Dim tela = p.Tela("frmExportaContabilidade")
                Dim linhas = p.Ui(Function()
                                      Using tela
                                          ' Any day of February 2026 selects the invoice's month.
                                          Item(Of DateTimePicker)(tela, "dt1").Value = #2/1/2026#
                                          Item(Of Button)(tela, "cmdListar").PerformClick()
                                          ' The fourth column is read and trimmed, and ToList
                                          ' copies the texts before the Using disposes the list
                                          ' view.
                                          Return Item(Of ListView)(tela, "ltNaoExportado").Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(3).Text.Trim()).ToList()
                                      End Using
                                  End Function)
                ' The line shows the class name with its code in brackets, as the listing writes
                ' it.
                Assert.Contains("RESIDENCIAL NORMAL (9100)", linhas)
            Finally
                repositorioBase.Executar("DELETE FROM `nf` WHERE `numnf` = @numnf", New With {numnf})
            End Try
        End Sub

        ' Editor de Configurações: a folder typed with backslashes is saved as typed, and stays so when saved again.
        <Fact>
        Public Sub EditorConfiguracoes_GuardaOCaminhoComoDigitado()
            ' The same query reads the value before the test and checks it afterwards.
            Const consulta = "SELECT `valor` FROM `configuracoes` WHERE `nome` = 'autoUpdate.caminhoRepositorio'"
            ' Kept so the Finally block can put back the value the setting had.
            Dim antes = CStr(repositorioBase.ConsultarTabela(consulta).Rows(0)(0))
            p.Menu("mnuFerramentas_Utilitarios_EditorConfiguracoes")
            Dim tela = p.Tela("frmConfig")
            Try
                p.Ui(Sub()
                         Using tela
                             ' The first pass types the path and saves it; the Nothing pass
                             ' reopens the same entry and saves it untouched, which shows a second
                             ' save keeps the backslashes.
                             For Each valor In {"C:\dados\update", Nothing}
                                 Item(Of TextBox)(tela, "txtLocalizar").Text = "autoUpdate.caminhoRepositorio"
                                 ' Double-clicking the filtered list opens the entry for editing,
                                 ' filling txtValor with its stored value.
                                 Disparar(Item(Of ListView)(tela, "lvwConfig"), "OnDoubleClick", EventArgs.Empty)
                                 If valor IsNot Nothing Then Item(Of TextBox)(tela, "txtValor").Text = valor
                                 Clicar(tela, "btOk")
                             Next
                         End Using
                     End Sub)
                ' Checked only after both saves, so a save that changed the text on reload would
                ' fail here.
                Assert.Equal("C:\dados\update", CStr(repositorioBase.ConsultarTabela(consulta).Rows(0)(0)))
            Finally
                ' Restores the value read before the test, passed as the @antes parameter.
                repositorioBase.Executar("UPDATE `configuracoes` SET `valor` = @antes WHERE `nome` = 'autoUpdate.caminhoRepositorio'", New With {antes})
            End Try
        End Sub

        ' Restaurar Back-up with a .sql file whose statement the database refuses (a table it doesn't have): the
        ' restore is told as failed, not as done. The file is the one Procurar's dialog hands back.
        <Fact>
        Public Sub RestaurarBackup_ArquivoRecusadoNaoEDadoComoRestaurado()
            ' A fixed name in the temp folder; the Finally block deletes it.
            Dim arquivo = IO.Path.Combine(IO.Path.GetTempPath(), "restaurar_recusado.sql")
            ' A single statement that fails on any database lacking that table.
            IO.File.WriteAllText(arquivo, "INSERT INTO `tabela_que_nao_existe` VALUES (1);" & vbLf)
            Try
                p.Menu("mnuFerramentas_BancoDados_RestaurarBackup")
                Dim tela = p.Tela("frmMySqlRestore")
                ' Message boxes already recorded are counted so that only those raised by this
                ' restore are checked.
                Dim avisos = p.Caixas.Textos.Count
                p.Ui(Sub()
                         Using tela
                             ' The path is typed straight into the box instead of going through
                             ' Procurar's dialog.
                             Item(Of TextBox)(tela, "txtArquivoSql").Text = arquivo
                             ' The button is enabled by hand, since no dialog ran to enable it.
                             Item(Of ToolStripButton)(tela, "btRestaurar").Enabled = True
                             Item(Of ToolStripButton)(tela, "btRestaurar").PerformClick()
                         End Using
                     End Sub)
                ' Skip drops the boxes that were there before the click.
                Dim caixas = p.Caixas.Textos.Skip(avisos).ToList()
                Assert.DoesNotContain("Back-Up restaurado com sucesso!", caixas)
                ' Only the start is matched, because the failure text can go on with details after
                ' that sentence.
                Assert.Contains(caixas, Function(t) t.StartsWith("Não foi possível restaurar o Back-Up."))
            Finally
                IO.File.Delete(arquivo)
            End Try
        End Sub

        ' Micro Geração > Saldo Movimentação: a row whose amounts have decimals, double-clicked and saved as it stands,
        ' keeps them.
        <Fact>
        Public Sub SaldoMovimentacao_SalvarMantemAsCasasDecimais()
            ' Zone 939 is used only by this test; the same delete runs before the insert, in case
            ' an earlier run left a row, and again afterwards.
            Const limpa As String = "DELETE FROM `gd_compensacao` WHERE `zona` = '939'"
            repositorioBase.Executar(limpa)
            ' Both amounts have decimals (300.5 and 33.75), so any rounding or truncation on save
            ' changes them.
            repositorioBase.Executar("INSERT INTO `gd_compensacao` (`zona`, `livro`, `conta`, `anomes_fat`, `injetado`, `compensacao_mes`) VALUES ('939', '01', '000001', '203105', 300.5, 33.75)")
            Try
                p.Menu("SaldoMovimentaçãoToolStripMenuItem")
                Dim tela = p.Tela("frmGDCompensacao")
                p.Ui(Sub()
                         Using tela
                             ' The search is filtered to zone 939, so the grid holds only the row
                             ' inserted above.
                             Item(Of TextBox)(tela, "txtZona").Text = "939"
                             Clicar(tela, "cmdBusca")
                             ' Column 0, row 0, left button, two clicks: a double-click on the
                             ' first row, which loads it for editing.
                             Disparar(Item(Of DataGridView)(tela, "dgvListaBuscaGDCompensacao"), "OnCellMouseDoubleClick",
                                      New DataGridViewCellMouseEventArgs(0, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
                             ' Saves the row without changing anything.
                             Clicar(tela, "btnEditar")
                         End Using
                     End Sub)
                Dim linha = repositorioBase.ConsultarTabela("SELECT `injetado`, `compensacao_mes` FROM `gd_compensacao` WHERE `zona` = '939'").Rows(0)
                ' Compared as decimals so that 300.5 and 33.75 must come back exactly.
                Assert.Equal({300.5D, 33.75D}, {CDec(linha(0)), CDec(linha(1))})
            Finally
                repositorioBase.Executar(limpa)
            End Try
        End Sub

        ' Meta de Redução Mensal of 11/2025 and then, the unit's 10/2021 invoice changed to 120 kWh, of 12/2025: the row of
        ' 11/2025 keeps the consumption its run measured (150 kWh); only the row of 12/2025 takes the 120.
        <Fact>
        Public Sub MetaDesconto_ProcessarUmMesNaoMudaOsOutrosMeses()
            ' Removes both invoices and the meta rows of both months; run before the inserts and
            ' again in Finally.
            Const Limpar As String = "DELETE FROM `nf` WHERE `numnf` IN (7020101, 7021101); DELETE FROM `meta_desconto` WHERE `mesano` IN (202511, 202512)"
            repositorioBase.Executar(Limpar)
            ' Two invoices of the same unit, dated 10/2020 and 10/2021; the 10/2021 one is the
            ' invoice the test later changes.
            repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `grupo`, `codclas`, `itensserv`, `dias`, `flgst`) VALUES " &
                                     "(7020101, '10/2020', 202010, '071', '01', '000001', 710001, 710001, 'B', '9100', '0302010010?200$;', 30, ''), " &
                                     "(7021101, '10/2021', 202110, '071', '01', '000001', 710001, 710001, 'B', '9100', '0302010010?150$;', 30, '')")
            Try
                ' Each month is processed on a freshly opened screen, 11/2025 first.
                For Each mes In {#11/1/2025#, #12/1/2025#}
                    p.Menu("mnuFerramentas_Faturamento_MetaDesconto")
                    Dim tela = p.Tela("frmMetaDesconto")
                    ' Counted so that the success message found by Esperar belongs to this pass.
                    Dim avisos = p.Caixas.Textos.Count
                    p.Ui(Sub() Item(Of DateTimePicker)(tela, "dtpFaturas").Value = mes)
                    ' Post queues the click without waiting for it; the test then waits until the
                    ' success box appears.
                    p.Post(Sub() Clicar(tela, "cmdProcessar"))
                    p.Esperar(Function() p.Caixas.Textos.Skip(avisos).Contains("Meta de redução gerada com sucesso."))
                    p.Ui(Sub() tela.Close())
                    ' After the 11/2025 pass this changes the 10/2021 invoice to 120 kWh, which
                    ' the 12/2025 pass then reads. After the second pass it only changes an
                    ' invoice the cleanup deletes.
                    repositorioBase.Executar("UPDATE `nf` SET `itensserv` = '0302010010?120$;' WHERE `numnf` = 7021101")
                Next
                Dim apurados = repositorioBase.ConsultarTabela("SELECT `consumo_apurado` FROM `meta_desconto` WHERE `unid_id` = 710001 AND `mesano` IN (202511, 202512) ORDER BY `mesano`").Rows
                ' ORDER BY mesano puts 202511 first: it must still hold the 150 it measured, while
                ' 202512 holds 120.
                Assert.Equal({150D, 120D}, apurados.Cast(Of DataRow)().Select(Function(r) CDec(r(0))).ToArray())
            Finally
                repositorioBase.Executar(Limpar)
            End Try
        End Sub

        ' Importar MelreLia, a change of holder approved in the Link Center with the reading 1234,50 (the program's pt-BR
        ' culture): the unit's last reading becomes 1234.5, and the audit row keeps it.
        <Fact>
        Public Sub ImportaMelreLia_TrocaDeTitularGravaALeituraFracionaria()
            ' Clears the work order, unit, consumer, billing unit and audit rows with id 990101 in
            ' both schemas.
            Const Limpar As String = "DELETE FROM `solvilio_pritavex`.`os` WHERE `id` = 990101; DELETE FROM `solvilio_pritavex`.`uc` WHERE `id` = 990101; " &
                                     "DELETE FROM `solvilio_pritavex`.`consumidor` WHERE `id` = 990101; DELETE FROM `uc_faturamento` WHERE `id` = 990101; " &
                                     "DELETE FROM `auditoria_importador_gerenciador_leituras` WHERE `unid_id` = 990101"
            repositorioBase.Executar(Limpar)
            ' The billing unit starts with last reading 1000, so a result of 1234.5 can only come
            ' from the work order's 1234.50 reading.
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `cons_id`, `zona`, `livro`, `conta`, `ultleit`) VALUES (990101, 990101, '099', '01', '000101', 1000); " &
                                     "INSERT INTO `solvilio_pritavex`.`consumidor` (`id`, `consreg_fatwin`, `nome`) VALUES (990101, 990101, 'TITULAR ANTIGO'); " &
                                     "INSERT INTO `solvilio_pritavex`.`uc` (`id`, `unid_id_fatwin`, `nome`) VALUES (990101, 990101, 'TITULAR NOVO'); " &
                                     "INSERT INTO `solvilio_pritavex`.`os` (`id`, `id_uc`, `id_consumidor`, `nome`, `id_class_comercial`, `status_sub`, `data_conclusao`, `medidor_leitura_kwh`) " &
                                     "VALUES (990101, 990101, 990101, 'TITULAR NOVO', '30.12.01', 'Aprovada', NOW(), 1234.50)")
            Try
                Dim faturamento As New clsImportadorMelreLia.DynamicEntity
                ' Each "name|value" pair is split on the bar; "idmedidor|" gives an empty second
                ' part, so the property is set to "".
                For Each campo In {"id_fatwin|990101", "cons_id|990101", "id_melreLia|990101", "idmedidor|", "zona|099", "livro|01", "conta|000101"}.Select(Function(x) x.Split("|"c))
                    faturamento.AddProperty(campo(0), campo(1))
                Next
                Dim linkCenter As New clsImportadorMelreLia.DynamicEntity
                linkCenter.AddProperty("idmedidor", "")
                ' "Call New ...()" lets VB call a method on an instance that is not kept in a
                ' variable.
                p.Ui(Sub() Call New clsImportadorMelreLia().AtualizaLeituras(True, False, faturamento, linkCenter))
                ' 1234.5 shows the fraction survived; read as text under pt-BR's comma, 1234.50
                ' could have been lost or misread.
                Assert.Equal(1234.5D, CDec(repositorioBase.ConsultarTabela("SELECT `ultleit` FROM `uc_faturamento` WHERE `id` = 990101").Rows(0)(0)))
                ' The audit row must record the same reading written to the unit.
                Assert.Equal(1234.5D, CDec(repositorioBase.ConsultarTabela("SELECT `ultima_leitura_depois` FROM `auditoria_importador_gerenciador_leituras` WHERE `unid_id` = 990101").Rows(0)(0)))
            Finally
                repositorioBase.Executar(Limpar)
            End Try
        End Sub

        ' Importar MelreLia, a new unit whose connection order read 100,75: the unit is created with that last reading.
        <Fact>
        Public Sub ImportaMelreLia_UnidadeNovaGravaALeituraInicialFracionaria()
            ' The created unit has no fixed id, so it is found by the zona and conta it is
            ' expected to get.
            Const Limpar As String = "DELETE FROM `solvilio_pritavex`.`os` WHERE `id` = 990102; DELETE FROM `solvilio_pritavex`.`os_conclusao` WHERE `id` = 990102; " &
                                     "DELETE FROM `solvilio_pritavex`.`uc` WHERE `id` = 990102; DELETE FROM `uc_faturamento` WHERE `zona` = '099' AND `conta` = '000102'"
            repositorioBase.Executar(Limpar)
            ' The reading 100.75 sits in the order's conclusion row, not in the order itself.
            repositorioBase.Executar("INSERT INTO `solvilio_pritavex`.`uc` (`id`, `zlc`, `grupo`, `situacao`, `nome`) VALUES (990102, '09901000102', 'B', 'L', 'LIGACAO NOVA'); " &
                                     "INSERT INTO `solvilio_pritavex`.`os` (`id`, `id_uc`, `id_class_comercial`, `uc_nova_ligacao`) VALUES (990102, 990102, '30.01', 0); " &
                                     "INSERT INTO `solvilio_pritavex`.`os_conclusao` (`id`, `medidor_leitura_kwh`, `medidor_constante`) VALUES (990102, 100.75, 1)")
            Try
                ' Imports the one unit given by its id in the other schema.
                p.Ui(Sub() Call New clsImportadorMelreLia().Insert_Update("unidades consumidoras", "990102"))
                ' The fraction must survive the import exactly.
                Assert.Equal(100.75D, CDec(repositorioBase.ConsultarTabela("SELECT `ultleit` FROM `uc_faturamento` WHERE `zona` = '099' AND `conta` = '000102'").Rows(0)(0)))
            Finally
                repositorioBase.Executar(Limpar)
            End Try
        End Sub
    End Class

    ' Reports whose rows the shared routines of moduleGlobal build, opened from their menu item.
    <Collection("Programa")>
    Public Class RelatoriosModuloGlobalPeloMenu
        Implements IDisposable
        ''' <summary>
        ''' Set once by the constructor; every test in the class drives the program through it.
        ''' </summary>
        Private ReadOnly p As Programa

        ''' <summary>
        ''' xUnit passes in the object shared by the "Programa" collection.
        ''' </summary>
        Public Sub New(p As Programa)
            Me.p = p
        End Sub

        ''' <summary>
        ''' xUnit creates the class for each test and calls Dispose after it, so p.Fechar runs once
        ''' per test.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            p.Fechar()
        End Sub

        ' The landscape lines of a table of two banks' rows: a line a row, each with its own count and bank.
        <Fact>
        Public Sub Paisagem_UmaLinhaPorLinhaDaTabela()
            ' The columns are the ones the landscape routines read: every amount column as Decimal
            ' and the bank's name as text.
            Dim dt As New DataTable
            For Each c In "ncons kwhf consumo bandeira icms pis cofins reativo importe tip eletrobras taxados diversos convenios ece reverso retencao icms_st pis_st cofins_st total somatoria banco".Split(" "c)
                ' Only ncons and banco get values in the rows below; the others are left null.
                dt.Columns.Add(c, GetType(Decimal))
            Next
            dt.Columns.Add("nmbanco")
            ' 3 consumers, 21 nulls, bank 756 and its name: 24 values, one per column.
            dt.Rows.Add(3D, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 756D, "SICOOB")
            dt.Rows.Add(5D, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 1D, "BRASIL")
            ' Both routines get the same table and must give the same two lines.
            For Each linhas In {dalmera.UI.Desktop.moduleGlobal.RelatorioPaisagemMontaTemp(dt, 0, 1), dalmera.UI.Desktop.moduleGlobal.RelatorioPaisagemMontaTempDiario(dt)}
                ' Lines are split on CrLf, and from each line the first, second-to-last and last
                ' fields are taken. A trailing CrLf would add a one-field line that breaks
                ' f(f.Length - 2), so exactly two lines with no line break after the last are
                ' required.
                Assert.Equal({"3|SICOOB|756", "5|BRASIL|1"}, linhas.Split({vbCrLf}, StringSplitOptions.None).Select(Function(l) l.Split("|"c)).Select(Function(f) $"{f(0)}|{f(f.Length - 2)}|{f(f.Length - 1)}"))
            Next
        End Sub

        ' Recebimentos 9.8 (Antigo): a paid group A payment of 40 kWh peak and 100 kWh off-peak is counted 140 kWh
        ' billed on the Industrial line, each period once.
        <Fact>
        Public Sub Recebimentos98_GrupoAContaOKwhDaPontaUmaVez()
            ' Invoice 939101 is used only here; deleted before the insert and again in Finally.
            Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 939101"
            repositorioBase.Executar(limpa)
            ' The payment copies unit, account and route fields from invoice 850001, so it belongs
            ' to a unit that already exists. Class 2100, paid on 2031-06-05 at bank 756.
            repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`, `ta`, " &
                                     "`codclas`, `itensserv`, `valortot`, `valorliq`, `flgst`, `datavenc`, `datapag`, `banarrec`) " &
                                     "SELECT 939101, '05/2031', 203105, 203105, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`, `ta`, '2100', " &
                                     "'0302010010?40$;0302010011?100$;0302020010?30$;0302020011?50$;', 80, 80, 'P', '2031-06-10', '2031-06-05', 756 FROM `nf` WHERE `numnf` = 850001")
            Try
                p.Menu("mnuRelatorio_Arrecadacao_Recebimentos")
                Dim tela = p.Tela("FrmRecebimentos")
                Dim imprimir = p.Ui(Function()
                                        ' The June 2031 range includes the payment date.
                                        Item(Of DateTimePicker)(tela, "dtpIni").Value = #6/1/2031#
                                        Item(Of DateTimePicker)(tela, "dtpFim").Value = #6/30/2031#
                                        Item(Of RadioButton)(tela, "opbGrupoAB").Checked = True
                                        ' The button is returned rather than clicked, so
                                        ' p.Relatorio can click it and collect the report it
                                        ' produces.
                                        Return Item(Of Button)(tela, "cmdImprimir")
                                    End Function)
                ' The payment's item codes are not in Codigos: their list comes first, then the report.
                Assert.Equal("REL_CODIGOS_ITENSSERV", p.Relatorio(imprimir)(0).TableName)
                ' Collects the report that follows the codes list.
                Dim tabelas = p.ProximoRelatorio()
                p.Ui(Sub() tela.Close())
                ' A modal screen is not disposed by its Close (see FormulariosMenuTests' Abrir).
                p.Esperar(Function() Not tela.Visible)
                ' Disposes it by hand once it is no longer visible.
                p.Ui(Sub() tela.Dispose())
                ' The report table is the one with the GRUPO101 column; each row becomes "class
                ' count kWh".
                Dim linhas = tabelas.First(Function(t) t.Columns.Contains("GRUPO101")).Rows.Cast(Of DataRow)().Select(Function(r) $"{r("GRUPO101")} {r("GRUPO102")} {r("GRUPO103")}").ToList()
                ' One payment of 40 + 100 = 140 kWh, in pt-BR format with a decimal comma.
                Assert.Contains("Industrial 1 140,00", linhas)
            Finally
                repositorioBase.Executar(limpa)
            End Try
        End Sub

        ' UC's sem Leituras ou Faturas: a connected unit with neither a reading nor an invoice of the month (its
        ' neighbour on the route read on 01/12) is listed among the units without a reading.
        <Fact>
        Public Sub UCSemFatura_UnidadeSemLeituraNemFaturaEListadaSemLeitura()
            ' Removes the test unit and its neighbour's reading; run before the inserts and again
            ' in Finally.
            Const limpa As String = "DELETE FROM `uc_faturamento` WHERE `id` = 939201; DELETE FROM `leitmensal` WHERE `unid_id` = 939202"
            repositorioBase.Executar(limpa)
            ' The unit has no reading and no invoice. Only its neighbour, sequence 010 on the same
            ' route 0939, has a reading dated 2026-12-01.
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `nome`, `rota`, `sequencia`, `situacao`, `data_ligacao`) " &
                                     "VALUES (939201, 939201, 939201, '939', '01', '000001', 'B', 'UNIDADE SEM LEITURA', '0939', '020', 'L', '2026-11-10'); " &
                                     "INSERT INTO `leitmensal` (`zona`, `livro`, `conta`, `rota`, `seq`, `unid_id`, `dt_leit`, `dt_leitant`) " &
                                     "VALUES ('939', '01', '000002', '0939', '010', 939202, '2026-12-01', '2026-11-01')")
            Try
                p.Menu("mnuRelatorio_UC_Sem_Fatura")
                Dim tela = p.Tela("frmRelUCSemFatura")
                ' The button is fetched on the UI thread and handed to p.Relatorio, which returns
                ' the report's tables.
                Dim tabelas = p.Relatorio(p.Ui(Function() Item(Of Button)(tela, "cmdImprimir")))
                p.Ui(Sub() tela.Close())
                ' The ZLC is zona, livro and conta joined by dots; Single also fails if the unit
                ' is listed twice.
                Dim linha = tabelas(0).Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("ZLC")) = "939.01.000001")
                Assert.Equal("Unidades Consumidoras sem Leitura", CStr(linha("GRUPO")))
            Finally
                repositorioBase.Executar(limpa)
            End Try
        End Sub

        ' Unidades Consumidoras with the voltage setting not stored yet: the first opening lists the default voltages,
        ' and the next one (the setting now stored, ending in ';') lists the same, with no blank entry.
        <Fact>
        Public Sub UnidadesConsumidoras_TensoesListadasDesdeAPrimeiraAberturaSemEntradaEmBranco()
            ' The whole row is kept so every column can be put back after the test deletes it.
            Dim antes = repositorioBase.ConsultarTabela("SELECT * FROM `configuracoes` WHERE `nome` = 'tensao.fornec'").Rows(0)
            ' With the setting missing, the screen must fall back to its defaults on the first
            ' opening.
            repositorioBase.Executar("DELETE FROM `configuracoes` WHERE `nome` = 'tensao.fornec'")
            Try
                ' "Selecione" first, then the voltages in this order; no blank item is allowed
                ' anywhere.
                Dim esperadas = {"Selecione", "127", "220", "380", "11.400", "12.600", "13.200", "13.800", "34.500", "69.000", "88.000", "138.000"}
                ' The first opening stores the setting, and the second reads what was stored; both
                ' must list the same items.
                For vez = 1 To 2
                    p.Menu("mnuCadastros_UnidadesConsumidoras")
                    Dim tela = p.Tela("frmCadastroConsumidor")
                    Dim tensoes = p.Ui(Function()
                                           ' The items are copied to an array before the Using
                                           ' disposes the screen.
                                           Using tela
                                               Return Item(Of ComboBox)(tela, "cmbTensao").Items.Cast(Of Object)().Select(Function(i) CStr(i)).ToArray()
                                           End Using
                                       End Function)
                    Assert.Equal(esperadas, tensoes)
                Next
            Finally
                ' REPLACE puts back the original row with every column taken from the saved copy.
                repositorioBase.Executar("REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`, `acesso`) VALUES ('tensao.fornec', @tipo, @valor, @padrao, @descricao, @acesso)",
                                         New With {.tipo = antes("tipo"), .valor = antes("valor"), .padrao = antes("valor_padrao"), .descricao = antes("descricao"), .acesso = antes("acesso")})
            End Try
        End Sub

        ' Recebimentos 9.8 (Antigo), daily: a payment with a taxed item of 12,50 and an indicator refund of 5,00. The
        ' refund's group closes on its own amount as its detail shows it (-5,00), not on the taxed group's 12,50 too.
        <Fact>
        Public Sub Recebimentos98Diario_TotalDoGrupoComOSinalDoDetalheSemOGrupoAnterior()
            Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 939102"
            repositorioBase.Executar(limpa)
            ' Copies the account of invoice 710002. The payment's taxed item is 12.5 and its
            ' refund 5, so 87.5 is the net value, paid on 2031-07-07.
            repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`, `ta`, " &
                                     "`codclas`, `itensserv`, `valortot`, `valorliq`, `flgst`, `datavenc`, `datapag`, `banarrec`) " &
                                     "SELECT 939102, '06/2031', 203106, 203106, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`, `ta`, '9100', " &
                                     "'030201009?100$;030202009?80$;9040000001?12.5$;9070000010?5$;', 87.5, 87.5, 'P', '2031-07-10', '2031-07-07', 756 FROM `nf` WHERE `numnf` = 710002")
            Try
                p.Menu("mnuRelatorio_Arrecadacao_Recebimentos")
                Dim tela = p.Tela("FrmRecebimentos")
                Dim imprimir = p.Ui(Function()
                                        ' A one-day range on the payment date.
                                        Item(Of DateTimePicker)(tela, "dtpIni").Value = #7/7/2031#
                                        Item(Of DateTimePicker)(tela, "dtpFim").Value = #7/7/2031#
                                        Item(Of RadioButton)(tela, "opbGrupoAB").Checked = True
                                        ' The second option of the combo is the daily report.
                                        Item(Of ComboBox)(tela, "cmbOpcao").SelectedIndex = 1
                                        Return Item(Of Button)(tela, "cmdImprimir")
                                    End Function)
                Dim tabelas = p.Relatorio(imprimir)
                ' The codes list comes first only when the payment has codes not yet known; when
                ' it does, the report is the next one.
                If tabelas(0).TableName = "REL_CODIGOS_ITENSSERV" Then tabelas = p.ProximoRelatorio()
                p.Ui(Sub() tela.Close())
                ' A modal screen is not disposed by its Close (see FormulariosMenuTests' Abrir).
                p.Esperar(Function() Not tela.Visible)
                p.Ui(Sub() tela.Dispose())
                ' Only the "Total" rows of the detail table are kept, each as "group: value".
                Dim totais = tabelas.Single(Function(t) t.TableName = "REL_ARRECADACAO_RECEBIMENTO_2").Rows.Cast(Of DataRow)().
                             Where(Function(r) CStr(r("DESCRICAO")) = "Total").Select(Function(r) $"{r("GRUPO")}: {r("VALOR")}").ToList()
                ' The taxed group closes on its own 12,50.
                Assert.Contains("Detalhamento dos Taxados: 12,50", totais)
                ' The refund group closes on its own detail with the minus sign, -5,00, not
                ' combined with the 12,50 of the group before it.
                Assert.Contains("Detalhamento dos Indenização Indicadores: -5,00", totais)
            Finally
                repositorioBase.Executar(limpa)
            End Try
        End Sub
    End Class
End Class
