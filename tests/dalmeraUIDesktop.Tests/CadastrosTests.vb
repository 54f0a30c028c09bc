' Drives the Cadastros registers of the running program through their own controls and checks each
' outcome in the database through repositorioBase. Each test clears or writes its rows first,
' using REPLACE INTO where a rerun may find leftovers. It then opens the screen with p.Menu,
' fetches it by name with p.Tela and does its screen work inside p.Ui, mostly disposing the screen
' with Using. Results are read back with Valor or ConsultarTabela, or from the texts gathered in
' p.Caixas. Some tests rely on rows they never write, such as unit 710001 named MARIA DAS DORES
' and the units of zone 085, so the database must already hold them.
Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports Xunit

' The registers of Cadastros opened from their menu item in the running program, each given a record and
' asserting the row written and read back. Rows a screen needs and no screen of the menu writes go in by SQL.
Partial Public Class EventosTelasTests

    ''' <summary>
    ''' Tests in the same xUnit collection never run in parallel, so these screens do not compete
    ''' with the other Programa tests.
    ''' </summary>
    <Collection("Programa")>
    Public Class CadastrosPeloMenu
        Private ReadOnly p As Programa

        Public Sub New(p As Programa)
            Me.p = p
        End Sub

        ''' <summary>
        ''' Returns the first cell of the first row. It is meant for single-value queries such as
        ''' COUNT or MIN, and it throws when the query returns no rows.
        ''' </summary>
        Private Shared Function Valor(sql As String) As Object
            Return repositorioBase.ConsultarTabela(sql).Rows(0)(0)
        End Function

        <Fact>
        Public Sub ContratosKwh_ListaOsContratosDaUnidadeGravados()
            ' Contracts of unit 710001 left over from an earlier run are removed, so the count of
            ' 2 below counts only this run's saves.
            repositorioBase.Executar("DELETE FROM `contrato` WHERE `unid_id` = 710001")
            p.Menu("mnuCadastros_Auxiliares_ContratoskWh")
            Dim tela = p.Tela("frmCadastroContratos")
            p.Ui(Sub()
                     Using tela
                         ' Two passes over the same unit, zone 071, book 01, account 1. Each pass
                         ' picks code index 0 or 1 and saves the value 1500 plus that index, so
                         ' the values are 1500 and 1501.
                         For Each codigo In {0, 1}
                             Sair(tela, "txtZona", "071") : Sair(tela, "txtLivro", "01") : Sair(tela, "txtConta", "1")
                             Clicar(tela, "btNovo")
                             Item(Of ComboBox)(tela, "cmbCodigo").SelectedIndex = codigo
                             Item(Of TextBox)(tela, "txtValor").Text = CStr(1500 + codigo)
                             Clicar(tela, "btSalvar")
                         Next
                         ' The list after a save has no filter: both contracts of the unit are in it.
                         Dim valores = Item(Of ListView)(tela, "lvwContratos").Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(3).Text)
                         ' The values are sorted first because the assertion is about which
                         ' contracts are listed, not about their order.
                         Assert.Equal({"1500", "1501"}, valores.OrderBy(Function(v) v))
                     End Using
                 End Sub)
            ' The database must hold exactly two rows, one for each save.
            Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM `contrato` WHERE `unid_id` = 710001")))
            repositorioBase.Executar("DELETE FROM `contrato` WHERE `unid_id` = 710001")
        End Sub

        <Fact>
        Public Sub Transferencias_EnderecosEscolhidosNaArvoreMudamAUnidade()
            ' The two street codes differ only in their last digit. Each code inserted below
            ' begins with the code of the level above it: city, district, neighbourhood and
            ' street.
            Const origem As String = "359901010010001", destino As String = "359901010010002"
            ' Unit 995001 starts on the origin street. Both streets sit under the same test
            ' neighbourhood, so the tree reaches either of them through the same path.
            repositorioBase.Executar("REPLACE INTO `munic` (`cod`, `codnum`, `coduf`, `nome`) VALUES ('359901', 9901, 35, 'CIDADE TESTE'); " &
                                     "REPLACE INTO `distrito` (`cod`, `codnum`, `codcid`, `nome`) VALUES ('35990101', 9901, '9901', 'SEDE TESTE'); " &
                                     "REPLACE INTO `bairro` (`cod`, `codnum`, `nome`, `coddist`) VALUES ('35990101001', 9901, 'BAIRRO TESTE', '9901'); " &
                                     "REPLACE INTO `logra` (`cod`, `codnum`, `codcid`, `coddist`, `codbai`, `nome`, `cep`) VALUES " &
                                     "('" & origem & "', 9901, '9901', '9901', '9901', 'RUA ORIGEM', '13500-001'), ('" & destino & "', 9902, '9901', '9901', '9901', 'RUA DESTINO', '13500-002'); " &
                                     "REPLACE INTO `uc_faturamento` (`id`, `zona`, `livro`, `conta`, `nome`, `codend`) VALUES (995001, '995', '01', '000001', 'UNIDADE TRANSFERIDA', '" & origem & "')")
            p.Menu("mnuCadastros_Enderecos_Transferencias")
            Dim tela = p.Tela("frmCadastroTransferencias")
            ' Each entry is split on '|' into the button that opens the picker and the street to
            ' choose in it, first the origin and then the destination.
            For Each escolha In {"cmdBusOrg|RUA ORIGEM", "cmdBusDes|RUA DESTINO"}
                p.Ui(Sub() Clicar(tela, escolha.Split("|"c)(0)))
                Dim arvore = p.Tela("frmPreencherEnderecos")
                p.Ui(Sub()
                         ' State, city, district, neighbourhood, street: each click loads the level below.
                         Dim no = Item(Of TreeView)(arvore, "TrvData").Nodes(0)
                         For Each nome In {"Estado", "SP", "CIDADE TESTE", "SEDE TESTE", "BAIRRO TESTE", escolha.Split("|"c)(1)}
                             ' The root node already matches "Estado", so the first pass stays on
                             ' it. Each later pass moves to the single child whose text contains
                             ' the next name. Single throws if no child or several children match,
                             ' so the test names must be unique among their siblings.
                             no = If(no.Text.Contains(nome), no, no.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text.Contains(nome)))
                             Disparar(Item(Of TreeView)(arvore, "TrvData"), "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(no, MouseButtons.Left, 1, 0, 0))
                         Next
                         ' Confirming sends the chosen street back to the transfer screen, whose
                         ' destination box is checked below.
                         Clicar(arvore, "cmdConfirmar")
                     End Sub)
            Next
            p.Ui(Sub()
                     Using tela
                         Assert.Equal(destino, Item(Of TextBox)(tela, "txtCodDes").Text)
                         ' Processing runs inside the Using, so the screen is disposed only after
                         ' the transfer has run.
                         Clicar(tela, "cmdProcessar")
                     End Using
                 End Sub)
            Dim unidade = repositorioBase.ConsultarTabela("SELECT `codend`, `end` FROM `uc_faturamento` WHERE `id` = 995001").Rows(0)
            ' Both the address code and the street name of the unit must now be the destination's.
            Assert.Equal({destino, "RUA DESTINO"}, {CStr(unidade(0)), CStr(unidade(1))})
            ' Deleting the streets by `codbai` '9901' removes both streets. The levels are then
            ' removed from the bottom up.
            repositorioBase.Executar("DELETE FROM `uc_faturamento` WHERE `id` = 995001; DELETE FROM `logra` WHERE `codbai` = '9901'; DELETE FROM `bairro` WHERE `cod` = '35990101001'; " &
                                     "DELETE FROM `distrito` WHERE `cod` = '35990101'; DELETE FROM `munic` WHERE `cod` = '359901'")
        End Sub

        <Fact>
        Public Sub Transferencias_SemOrigemEscolhidaNaoMudaAsUnidades()
            ' Unit 995003 already stands on the origin code with its street name set. Neither
            ' street is picked on screen, so no `logra` rows are needed.
            repositorioBase.Executar("REPLACE INTO `uc_faturamento` (`id`, `zona`, `livro`, `conta`, `nome`, `codend`, `end`) VALUES (995003, '995', '01', '000003', 'UNIDADE NAO TRANSFERIDA', '359901010010001', 'RUA ORIGEM')")
            p.Menu("mnuCadastros_Enderecos_Transferencias")
            ' tela is declared As Object so that SetaCamposEndereco below is bound late by name.
            Dim tela As Object = p.Tela("frmCadastroTransferencias")
            p.Ui(Sub()
                     Using CType(tela, Form)
                         ' Only the destination is picked: its boxes as the picker fills them.
                         dalmera.UI.Desktop.vfrmCodigo = "Des"
                         dalmera.UI.Desktop.vfrmNew = New Form()
                         tela.SetaCamposEndereco("SP", "CIDADE TESTE", "SEDE TESTE", "BAIRRO TESTE", "RUA DESTINO", "13500-002", "359901010010002")
                         Clicar(tela, "cmdProcessar")
                     End Using
                 End Sub)
            ' The row is read and deleted before the assertion runs, so a failing assertion still
            ' leaves no test unit behind.
            Dim unidade = repositorioBase.ConsultarTabela("SELECT `codend`, `end` FROM `uc_faturamento` WHERE `id` = 995003").Rows(0)
            repositorioBase.Executar("DELETE FROM `uc_faturamento` WHERE `id` = 995003")
            Assert.Equal({"359901010010001", "RUA ORIGEM"}, {CStr(unidade(0)), CStr(unidade(1))})
        End Sub

        <Fact>
        Public Sub Medidor_GravaODisjuntorEOPadraoDeMedicao()
            ' Breaker 991 and metering standard 992 exist before the screen looks them up by the
            ' ids typed into its boxes.
            repositorioBase.Executar("REPLACE INTO `disjuntor` (`id`, `descricao`) VALUES (991, 'DJ TESTE'); REPLACE INTO `tipo_padrao_medicao` (`id`, `descricao`) VALUES (992, 'PADRAO TESTE'); " &
                                     "DELETE FROM `medidores` WHERE `numero` = 'TESTE-9901'")
            p.Menu("mnuCadastros_Medicao_Medidor")
            Dim tela = p.Tela("frmCadastroMedidores")
            p.Ui(Sub()
                     Using tela
                         Clicar(tela, "cmdNovo")
                         Item(Of TextBox)(tela, "txtNumero").Text = "TESTE-9901"
                         Sair(tela, "txtIdDisjuntor", "991")
                         Sair(tela, "txtIdTipoPadraoMedicao", "992")
                         Item(Of TextBox)(tela, "txtConstKWh").Text = "1"
                         Clicar(tela, "cmdSalvar")
                     End Using
                 End Sub)
            Dim medidor = repositorioBase.ConsultarTabela("SELECT `iddisjuntor`, `idtipo_padrao_medicao` FROM `medidores` WHERE `numero` = 'TESTE-9901'").Rows(0)
            ' Both ids must reach their own columns of the new meter row.
            Assert.Equal({991, 992}, {CInt(medidor(0)), CInt(medidor(1))})
            repositorioBase.Executar("DELETE FROM `medidores` WHERE `numero` = 'TESTE-9901'; DELETE FROM `disjuntor` WHERE `id` = 991; DELETE FROM `tipo_padrao_medicao` WHERE `id` = 992")
        End Sub

        ' An edited meter that is not the last one stays on screen, and only its own unit takes its data.
        <Fact>
        Public Sub Medidor_SalvarAlteracaoMantemOMedidorESuaUnidade()
            ' The same cleanup runs before and after the test, so a failed run leaves nothing that
            ' would make the fixed ids collide on the next INSERT.
            Const limpa As String = "DELETE FROM `medidores` WHERE `id` IN (901, 902); DELETE FROM `uc_faturamento` WHERE `id` IN (995101, 995102)"
            repositorioBase.Executar(limpa)
            ' Each meter has one unit whose `eletr` holds that meter's number. Meter 901 comes
            ' before 902, so the meter being edited is not the last one.
            repositorioBase.Executar("INSERT INTO `medidores` (`id`, `fabricacao`, `numero`, `const_kwh`, `idsituacao`) VALUES (901, '2020-01-01', '90001', 1, 7), (902, '2020-01-01', '90002', 1, 7); " &
                                     "INSERT INTO `uc_faturamento` (`id`, `grupo`, `nome`, `idmedidor`, `eletr`) VALUES (995101, 'A', 'UNIDADE 90001', 901, '90001'), (995102, 'A', 'UNIDADE 90002', 902, '90002')")
            p.Menu("mnuCadastros_Medicao_Medidor")
            Dim tela As Object = p.Tela("frmCadastroMedidores")
            Dim mostrado = p.Ui(Function()
                                    Using CType(tela, Form)
                                        ' tela is an Object, so SetaCodigo is bound late and loads
                                        ' meter 901 onto the screen.
                                        tela.SetaCodigo("medidores", 901)
                                        Item(Of TextBox)(tela, "txtModelo").Text = "MODELO NOVO"
                                        Clicar(tela, "cmdSalvar")
                                        ' The shown id is read before Using disposes the screen.
                                        Return Item(Of TextBox)(tela, "txtId").Text
                                    End Using
                                End Function)
            Assert.Equal("901", mostrado)
            ' The other meter's unit must keep its own number, 90002. The test does not check unit
            ' 995101.
            Assert.Equal("90002", CStr(Valor("SELECT `eletr` FROM `uc_faturamento` WHERE `id` = 995102")))
            repositorioBase.Executar(limpa)
        End Sub

        <Fact>
        Public Sub BobinaCorrente_SalvarMantemNaTelaORegistroAlterado()
            ' The LIKE pattern also matches the renamed "BOBINA T1 ALTERADA", so the same delete
            ' clears the edited row as well.
            repositorioBase.Executar("DELETE FROM `bobina_corrente` WHERE `descricao` LIKE 'BOBINA T%'")
            repositorioBase.Executar("INSERT INTO `bobina_corrente` (`descricao`) VALUES ('BOBINA T1'), ('BOBINA T2')")
            ' The lower id is the row inserted first, BOBINA T1. BOBINA T2 follows it, so the
            ' record being edited is not the last one.
            Dim primeira = CInt(Valor("SELECT MIN(`id`) FROM `bobina_corrente` WHERE `descricao` LIKE 'BOBINA T%'"))
            p.Menu("mnuCadastros_Medicao_Auxiliar_BobinaCorrente")
            Dim tela As Object = p.Tela("frmCadastroBobinaCorrente")
            p.Ui(Sub()
                     Using CType(tela, Form)
                         tela.SetaCodigo("bobina_corrente", primeira)
                         Item(Of TextBox)(tela, "txtDescricao").Text = "BOBINA T1 ALTERADA"
                         Clicar(tela, "cmdSalvar")
                         ' The record just saved stays on screen, so a further save changes it again.
                         Assert.Equal(primeira & "|BOBINA T1 ALTERADA", Item(Of TextBox)(tela, "txtId").Text & "|" & Item(Of TextBox)(tela, "txtDescricao").Text)
                     End Using
                 End Sub)
            repositorioBase.Executar("DELETE FROM `bobina_corrente` WHERE `descricao` LIKE 'BOBINA T%'")
        End Sub

        <Fact>
        Public Sub Tensao_GravaOValorQueASaidaDoCampoAgrupa()
            repositorioBase.Executar("DELETE FROM `tensao` WHERE `sigla` = 'MT-T'")
            p.Menu("mnuCadastros_Auxiliares_Tensao")
            Dim tela = p.Tela("frmCadastroTensao")
            p.Ui(Sub()
                     Using tela
                         Clicar(tela, "cmdNovo")
                         Sair(tela, "txtValor", "13800")
                         ' Leaving the field with 13800 shows it grouped as "13.800".
                         Assert.Equal("13.800", Item(Of TextBox)(tela, "txtValor").Text)
                         Item(Of TextBox)(tela, "txtSigla").Text = "MT-T"
                         Item(Of TextBox)(tela, "txtDescricao").Text = "MEDIA TENSAO TESTE"
                         Clicar(tela, "cmdSalvar")
                     End Using
                 End Sub)
            ' The grouped text must still be stored as the number 13800, not as 13 or 13.8.
            Assert.Equal(13800, CInt(Valor("SELECT `valor` FROM `tensao` WHERE `sigla` = 'MT-T'")))
            repositorioBase.Executar("DELETE FROM `tensao` WHERE `sigla` = 'MT-T'")
        End Sub

        <Fact>
        Public Sub FichaUCBT_EntregaAoRelatorioAsUnidadesDaFaixaDeTransformadores()
            Dim tipos = {"tipo_fases", "tipo_medidor", "tipo_grandeza_medida"}
            ' Unit 995002 has `instal` '0002'. Each of the three type tables gets a row 9901
            ' through one REPLACE statement per table.
            repositorioBase.Executar("REPLACE INTO `uc_faturamento` (`id`, `zona`, `livro`, `conta`, `nome`, `instal`) VALUES (995002, '995', '01', '000002', 'UNIDADE DO TRAFO 2', '0002'); " &
                                     String.Join(" ", tipos.Select(Function(t) "REPLACE INTO `" & t & "` (`id`, `descricao`) VALUES (9901, 'TIPO TESTE');")))
            p.Menu("mnuCadastros_Medicao_ImprimeFichaUCBT")
            Dim tela = p.Tela("frmRelatorioMedidoresLevantamento")
            p.Ui(Sub()
                     ' The two boxes set the transformer range from 1 to 2.
                     Sair(tela, "_txtIdTransformador_0", "1")
                     Sair(tela, "_txtIdTransformador_1", "2")
                 End Sub)
            ' The print click is posted, and the report viewer is then fetched by its name.
            p.Post(Sub() Clicar(tela, "cmdImprimir"))
            Dim visor = p.Tela("frmViewRelatorios")
            p.Ui(Sub()
                     ' The data set the report was given (the stand-in keeps a copy of it).
                     Dim relatorio = Item(Of Object)(visor, "rpt")
                     ' The report's data set is read from the private field _dados through
                     ' reflection, using the Membros flags.
                     Dim dados = CType(GetType(CrystalDecisions.CrystalReports.Engine.ReportDocument).GetField("_dados", Membros).GetValue(relatorio), DataSet)
                     Dim unidades = dados.Tables("REL_MEDIDORES_LEVANTAMENTO").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("nome")))
                     Assert.Contains("UNIDADE DO TRAFO 2", unidades)
                     ' The types are listed whole (the report passes ID 0).
                     Assert.All(tipos, Sub(t) Assert.Contains(9901, dados.Tables("REL_MEDIDORES_LEVANTAMENTO_" & t.ToUpper).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("ID")))))
                     visor.Close()
                 End Sub)
            p.Ui(Sub() tela.Close())
            ' The cleanup builds one DELETE for each type table, matching the REPLACE statements
            ' above.
            repositorioBase.Executar("DELETE FROM `uc_faturamento` WHERE `id` = 995002; " & String.Join(" ", tipos.Select(Function(t) "DELETE FROM `" & t & "` WHERE `id` = 9901;")))
        End Sub

        <Fact>
        Public Sub Tarifas_ListaOGrupoEGravaOValorAlterado()
            ' The tariff reference is 2026-02-01 and its `datanova` text is 01/02/2026, the date
            ' that cmbData is searched for below.
            repositorioBase.Executar("REPLACE INTO `tarifa` (`num`, `referencia`, `limitkwh`, `descri`, `valor`, `datanova`) VALUES ('01B9011101', '2026-02-01', '999999', 'TARIFA TESTE', 500, '01/02/2026')")
            Try
                p.Menu("mnuCadastros_Auxiliares_Tarifas")
                Dim tela = p.Tela("frmCadastroTarifas")
                p.Ui(Sub()
                         Using tela
                             ' The group list shows the code prefix the screen cuts from the text: the group's tariffs of the date are listed.
                             Dim grupo = Item(Of ComboBox)(tela, "cmbGrupoTarifario")
                             ' FindString looks for the first six characters of the tariff number
                             ' followed by " - ". Without a match it returns -1, which leaves the
                             ' combo with no selection.
                             grupo.SelectedIndex = grupo.FindString("01B901 - ")
                             Dim data = Item(Of ComboBox)(tela, "cmbData")
                             data.SelectedIndex = data.FindString("01/02/2026")
                             Dim lista = Item(Of ListView)(tela, "lvwTarifas")
                             ' Exactly one tariff must be listed for that group and date.
                             Assert.Equal({"01B9011101"}, lista.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                             lista.FocusedItem = lista.Items(0)
                             Disparar(lista, "OnDoubleClick", EventArgs.Empty)
                             ' The value is typed with a decimal comma, and the stored value must
                             ' come out as 0.75.
                             Item(Of TextBox)(tela, "txtValor").Text = "0,75"
                             Clicar(tela, "cmdOk")
                             Clicar(tela, "cmdSalvar")
                         End Using
                     End Sub)
                Assert.Equal(0.75D, CDec(Valor("SELECT `valor` FROM `tarifa` WHERE `num` = '01B9011101'")))
            Finally
                ' The tariff is deleted in Finally, so a failed assertion does not leave it in the
                ' table.
                repositorioBase.Executar("DELETE FROM `tarifa` WHERE `num` = '01B9011101'")
            End Try
        End Sub

        ' Tarifas (new screen): a value typed in a cell of grid A and Enter: the next cell opens with its value selected, so
        ' the key typed there replaces the value it showed.
        <Fact>
        Public Sub NovaTarifas_TeclaNaCelulaSeguinteSubstituiOValorMostrado()
            p.Menu("mnuCadastros_Auxiliares_NovaTarifas")
            Dim tela = p.Tela("frmCadastroNovaTarifas")
            p.Ui(Sub()
                     Using tela
                         Item(Of ComboBox)(tela, "cmbData").Text = "01/01/2026"
                         Clicar(tela, "cmdLocalizar")
                         Dim grade = Item(Of AxMSFlexGridLib.AxMSFlexGrid)(tela, "mfgGrupoA")
                         Dim caixa = Item(Of TextBox)(tela, "txtValorGrupoA")
                         ' The cell to the right of the one being edited is given a value, so that
                         ' the next cell shows something to replace.
                         grade.set_TextMatrix(3, 6, "123,45")
                         grade.Focus() : grade.Row = 3 : grade.Col = 5
                         ' The click opens the editing box on row 3, column 5.
                         Disparar(grade, "OnClick", EventArgs.Empty)
                         caixa.SelectedText = "7"
                         ' ChrW(13) is Enter, which moves the edit on to the next cell.
                         Disparar(caixa, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                         caixa.SelectedText = "9"
                         ' If the next cell opened without its value selected, typing 9 would
                         ' append to it and the box would read "123,459" instead of "9".
                         Assert.Equal("9", caixa.Text)
                     End Using
                 End Sub)
        End Sub

        ' Composição de Tarifa (from Tarifas): a date saved again with another value keeps one composition, the new one; saved
        ' again while its insert fails, it keeps its stored composition, and the screen says it could not be created.
        <Fact>
        Public Sub ComposicaoTarifa_SalvarSubstituiAComposicaoEFalhandoAMantem()
            ' The trigger is dropped before the rows are deleted. The same text runs at the start
            ' as well, clearing anything a failed run left behind.
            Const Limpar As String = "DROP TRIGGER IF EXISTS `tc_teste_falha`; DELETE FROM `tarifas_composicao` WHERE `referencia` = '2026-10-01'"
            Const Energias As String = "SELECT `energia` FROM `tarifas_composicao` WHERE `referencia` = '2026-10-01'"
            repositorioBase.Executar(Limpar)
            p.Menu("mnuCadastros_Auxiliares_NovaTarifas")
            Dim tarifas = p.Tela("frmCadastroNovaTarifas")
            p.Ui(Sub() Clicar(tarifas, "cmdComposicao"))
            Dim tela = p.Tela("frmCadastroComposicaoTarifa")
            ' Each save writes the same date and description and changes only the energy in cell
            ' (1, 2), so the test can tell the compositions apart by energy.
            Dim salvar = Sub(energia As String)
                             p.Ui(Sub()
                                      Item(Of ComboBox)(tela, "cmbData").Text = "01/10/2026"
                                      Item(Of TextBox)(tela, "txtDescricao").Text = "COMPOSICAO TESTE"
                                      Item(Of AxMSFlexGridLib.AxMSFlexGrid)(tela, "mfgDados").set_TextMatrix(1, 2, energia)
                                      Clicar(tela, "cmdSalvar")
                                  End Sub)
                         End Sub
            Try
                salvar("10")
                salvar("11")
                ' After saves of 10 and then 11, only the value 11 is left, so a second save of
                ' the date replaces the first composition.
                Assert.Equal({11D}, repositorioBase.ConsultarTabela(Energias).Rows.Cast(Of DataRow)().Select(Function(r) CDec(r(0))).ToArray())
                ' The trigger makes every insert into `tarifas_composicao` fail with SQLSTATE
                ' 45000 until it is dropped.
                repositorioBase.Executar("CREATE TRIGGER `tc_teste_falha` BEFORE INSERT ON `tarifas_composicao` FOR EACH ROW SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'falha'")
                salvar("12")
                Assert.Contains("Tarifa Composição não pode ser criada!", p.Caixas.Textos)
                ' The save of 12 failed at its insert, and the stored composition with 11 must
                ' still be there.
                Assert.Equal({11D}, repositorioBase.ConsultarTabela(Energias).Rows.Cast(Of DataRow)().Select(Function(r) CDec(r(0))).ToArray())
            Finally
                ' The trigger must be dropped here. If it stayed, every later insert into
                ' `tarifas_composicao` by any test would fail.
                repositorioBase.Executar(Limpar)
                p.Ui(Sub()
                         tela.Close()
                         tarifas.Close()
                     End Sub)
            End Try
        End Sub

        <Fact>
        Public Sub UnidadesConsumidoras_LocalizaPelaZLCECarregaAUnidade()
            p.Menu("mnuCadastros_UnidadesConsumidoras")
            Dim tela = p.Tela("frmCadastroConsumidor")
            p.Ui(Sub() Clicar(tela, "cmdPesquisaUnidade"))
            Dim busca = p.Tela("frmLocalizaUnidade")
            p.Ui(Sub()
                     ' Option index 1 is the choice that the zone, book and account boxes below
                     ' are used with.
                     Item(Of ComboBox)(busca, "cmbOpcoes").SelectedIndex = 1
                     Item(Of TextBox)(busca, "txtZona").Text = "071"
                     Item(Of TextBox)(busca, "txtLivro").Text = "01"
                     Item(Of TextBox)(busca, "txtConta").Text = "000001"
                     Clicar(busca, "cmdLocalizar")
                     Dim lista = Item(Of ListView)(busca, "lvwLocalizaUnidades")
                     ' The search must find unit 710001 and nothing else.
                     Assert.Equal({"710001"}, lista.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                     lista.FocusedItem = lista.Items(0)
                     ' Double-clicking the found unit loads it into the consumer screen, which is
                     ' checked next.
                     Disparar(lista, "OnDoubleClick", EventArgs.Empty)
                 End Sub)
            p.Ui(Sub()
                     Using tela
                         ' The unit's flags hold "N"/0: loading it shows no CarregaDadosUnidade box.
                         Assert.Equal("MARIA DAS DORES", Item(Of TextBox)(tela, "txtNomeU").Text)
                         Assert.DoesNotContain(p.Caixas.Textos, Function(t) t.Contains("CarregaDadosUnidade"))
                     End Using
                 End Sub)
        End Sub

        ' Localiza Unidade, the units of zone 085 sorted by Nome: Crescente/Decrescente unticked lists them the other way
        ' round, ticked again as before.
        <Fact>
        Public Sub UnidadesConsumidoras_LocalizaInverteAOrdemPeloCrescenteDecrescente()
            p.Menu("mnuCadastros_UnidadesConsumidoras")
            Dim tela = p.Tela("frmCadastroConsumidor")
            p.Ui(Sub() Clicar(tela, "cmdPesquisaUnidade"))
            Dim busca = p.Tela("frmLocalizaUnidade")
            p.Ui(Sub()
                     Using tela
                         Item(Of ComboBox)(busca, "cmbOpcoes").SelectedIndex = 1
                         Item(Of TextBox)(busca, "txtZona").Text = "085"
                         Clicar(busca, "cmdLocalizar")
                         Dim lista = Item(Of ListView)(busca, "lvwLocalizaUnidades")
                         ' Column 6 holds the name the list is sorted by. Each call reads the list
                         ' again, so it reflects the current order.
                         Dim nomes = Function() lista.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(6).Text).ToArray()
                         Item(Of RadioButton)(busca, "_opbOrdena_6").Checked = True
                         Dim crescente = nomes()
                         Assert.Contains("JOAO DA SILVA", crescente)
                         ' The first name sorts before the last, which shows the list is
                         ' ascending.
                         Assert.True(String.Compare(crescente.First(), crescente.Last()) < 0)
                         Disparar(Item(Of CheckBox)(busca, "chkOrdem"), "OnClick", EventArgs.Empty)
                         ' For names A, J and M, the first click must list M, J and A.
                         Assert.Equal(crescente.Reverse(), nomes())
                         ' A second click must bring back the ascending list.
                         Disparar(Item(Of CheckBox)(busca, "chkOrdem"), "OnClick", EventArgs.Empty)
                         Assert.Equal(crescente, nomes())
                         ' The search screen is closed inside the Using, before the consumer
                         ' screen is disposed.
                         busca.Close()
                     End Using
                 End Sub)
        End Sub

        ' Mic.Ger.Dis. and Controle Datas clicked with no unit loaded (no class chosen) tell of the error in a box and open
        ' nothing; the screen stays open.
        <Fact>
        Public Sub UnidadesConsumidoras_MicroGeracaoEDatasSemClasseAvisamOErro()
            p.Menu("mnuCadastros_UnidadesConsumidoras")
            Dim tela = p.Tela("frmCadastroConsumidor")
            p.Ui(Sub()
                     Using tela
                         ' Each entry pairs a button with the screen it would open, split on '|'.
                         For Each b In {"cmdAbreMicroGeracaoDistribuida|frmCadastroMicroGeracaoDistribuida", "cmdControleDatas|frmCadastroConsumidorDataControle"}.Select(Function(x) x.Split("|"c))
                             Disparar(Item(Of Button)(tela, b(0)), "OnClick", EventArgs.Empty)
                             ' The box text must end with "Rotina: " plus the button's handler
                             ' name, for example "Rotina: cmdControleDatas_Click".
                             Assert.Contains(p.Caixas.Textos, Function(t) t.EndsWith("Rotina: " & b(0) & "_Click"))
                             ' Programa.Aberta must find no open screen with that name.
                             Assert.Null(Programa.Aberta(b(1)))
                         Next
                     End Using
                 End Sub)
        End Sub

        ' Mic.Ger.Dis. of unit 710001 with two beneficiaries stored, saved when the save fails after its first row (the screen
        ' given no GD flags): the stored list stays whole and the screen says it could not be created.
        <Fact>
        Public Sub UnidadesConsumidoras_MicroGeracaoQueFalhaAoSalvarMantemALista()
            Const Limpar As String = "DELETE FROM `microgeracao_distribuida` WHERE `unid_id` = 710001"
            Const Lista As String = "SELECT `conta_d` FROM `microgeracao_distribuida` WHERE `unid_id` = 710001 ORDER BY `sequencia_d`"
            ' Two beneficiaries are stored with sequence 1 and 2 and accounts 000091 and 000092.
            ' The list read back below is ordered by that sequence.
            repositorioBase.Executar(Limpar & "; INSERT INTO `microgeracao_distribuida` (`cons_id`, `unid_id`, `sequencia_d`, `zona_d`, `livro_d`, `conta_d`, `valor`, `cons_id_d`, `unid_id_d`, `grupo_d`) VALUES " &
                                     "(710001, 710001, 1, '071', '01', '000091', 30, 710001, 710091, 'B'), (710001, 710001, 2, '071', '01', '000092', 20, 710001, 710092, 'B')")
            p.Menu("mnuCadastros_UnidadesConsumidoras")
            Dim unidades = p.Tela("frmCadastroConsumidor")
            Try
                p.Ui(Sub()
                         Using unidades
                             ' The screen is made through Criar, and its parameters are given by
                             ' late binding: the consumer screen, then unit 710001, then its zone,
                             ' book and account.
                             Using tela = Criar("frmCadastroMicroGeracaoDistribuida")
                                 CObj(tela).SetaParametros(unidades, 710001, 710001, "071", "01", "000001")
                                 tela.Show()
                                 Clicar(tela, "cmdSalvar")
                             End Using
                         End Using
                     End Sub)
                Assert.Contains("Micro Geração Distribuida não pode ser criada!", p.Caixas.Textos)
                ' Both stored beneficiaries must remain, in their original order.
                Assert.Equal({"000091", "000092"}, repositorioBase.ConsultarTabela(Lista).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
            Finally
                ' The beneficiaries are deleted in Finally, so a failed assertion does not leave
                ' them behind.
                repositorioBase.Executar(Limpar)
            End Try
        End Sub

        ' A zone of a city passes its check and the checks after it still run: a unit without a name is not saved.
        <Fact>
        Public Sub UnidadesConsumidoras_SemNomeNaZonaDeUmMunicipioNaoEGravada()
            ' City 359971 is tied to zone '071', the zone of unit 710001, so that zone check
            ' passes and the name check after it is reached.
            repositorioBase.Executar("REPLACE INTO `munic` (`cod`, `codnum`, `coduf`, `nome`, `zona`) VALUES ('359971', 9971, 35, 'CIDADE ZONA 071', '071')")
            Try
                p.Menu("mnuCadastros_UnidadesConsumidoras")
                Dim tela = p.Tela("frmCadastroConsumidor")
                p.Ui(Sub() Clicar(tela, "cmdPesquisaUnidade"))
                Dim busca = p.Tela("frmLocalizaUnidade")
                p.Ui(Sub()
                         Item(Of ComboBox)(busca, "cmbOpcoes").SelectedIndex = 1
                         Item(Of TextBox)(busca, "txtZona").Text = "071"
                         Item(Of TextBox)(busca, "txtLivro").Text = "01"
                         Item(Of TextBox)(busca, "txtConta").Text = "000001"
                         Clicar(busca, "cmdLocalizar")
                         Dim lista = Item(Of ListView)(busca, "lvwLocalizaUnidades")
                         lista.FocusedItem = lista.Items(0)
                         Disparar(lista, "OnDoubleClick", EventArgs.Empty)
                     End Sub)
                p.Ui(Sub()
                         Using tela
                             ' The name is emptied and the save is clicked through OnClick.
                             Item(Of TextBox)(tela, "txtNomeU").Text = ""
                             Disparar(Item(Of Button)(tela, "cmdSalvarU"), "OnClick", EventArgs.Empty)
                         End Using
                     End Sub)
                Assert.Contains("Faltou informar o nome da unidade consumidora!", p.Caixas.Textos)
                ' The stored name must be the one the unit had before the failed save.
                Assert.Equal("MARIA DAS DORES", CStr(Valor("SELECT `nome` FROM `uc_faturamento` WHERE `id` = 710001")))
            Finally
                repositorioBase.Executar("DELETE FROM `munic` WHERE `cod` = '359971'")
            End Try
        End Sub

        ' The main bank of the settings (its code) is the one the unit's bank list shows when the screen opens, and the
        ' setting keeps its value.
        <Fact>
        Public Sub UnidadesConsumidoras_AbreComOBancoPrincipalDaConfiguracao()
            ' Both banks are active debit banks. The setting holds the `ban_id` 9962, not the bank
            ' number 962.
            repositorioBase.Executar("REPLACE INTO `bancos` (`ban_id`, `nrbco`, `nmbco`, `tpmovto`, `ativo`) VALUES (9961, '961', 'BANCO DEBITO UM', 'D', 'S'), (9962, '962', 'BANCO DEBITO DOIS', 'D', 'S'); " &
                                     "REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('cod.banco.principal', 'Numero Real', '9962')")
            Try
                p.Menu("mnuCadastros_UnidadesConsumidoras")
                Dim tela = p.Tela("frmCadastroConsumidor")
                p.Ui(Sub()
                         Using tela
                             ' The combo shows the bank number and name of `ban_id` 9962, rather
                             ' than the first debit bank.
                             Assert.Equal("962 - BANCO DEBITO DOIS", Item(Of ComboBox)(tela, "cmbBancoU").Text)
                         End Using
                     End Sub)
                ' Opening the screen must not change the stored setting.
                Assert.Equal("9962", CStr(Valor("SELECT `valor` FROM `configuracoes` WHERE `nome` = 'cod.banco.principal'")))
            Finally
                repositorioBase.Executar("DELETE FROM `bancos` WHERE `ban_id` IN (9961, 9962); DELETE FROM `configuracoes` WHERE `nome` = 'cod.banco.principal'")
            End Try
        End Sub

        ' A feeder whose id is past 32767 is listed with the one before it, and no error box is shown.
        <Fact>
        Public Sub UnidadesConsumidoras_ListaOAlimentadorDeIdAlto()
            ' 40000 is above 32767, the largest Int16, so the feeder id does not fit a 16-bit
            ' integer. Feeder 100 is the row listed before it.
            repositorioBase.Executar("REPLACE INTO `alimentador` (`id`, `descricao`) VALUES (100, 'ALIM CEM'), (40000, 'ALIM QUARENTA MIL')")
            Try
                p.Menu("mnuCadastros_UnidadesConsumidoras")
                Dim tela = p.Tela("frmCadastroConsumidor")
                Dim itens = p.Ui(Function()
                                     Using tela
                                         Return Item(Of ComboBox)(tela, "cmbAlimentador").Items.Cast(Of Object)().Select(Function(i) CStr(i)).ToArray()
                                     End Using
                                 End Function)
                ' "Selecione" comes first, then each feeder as its id, " - " and its description.
                Assert.Equal({"Selecione", "100 - ALIM CEM", "40000 - ALIM QUARENTA MIL"}, itens)
                ' No error box from sCarregaComboConsumidor may have been shown.
                Assert.DoesNotContain(p.Caixas.Textos, Function(t) t.EndsWith("Rotina: sCarregaComboConsumidor"))
            Finally
                repositorioBase.Executar("DELETE FROM `alimentador` WHERE `id` IN (100, 40000)")
            End Try
        End Sub

        ' Classificação de Tipos: a type that is not its group's last, with a deadline of 12,5 hours, loaded, edited and
        ' saved: the screen keeps that type and the stored hours stay as they were.
        <Fact>
        Public Sub ClassificacaoTipos_SalvarMantemOTipoEditadoESuasHoras()
            ' The details are deleted before their group, both here and in Finally.
            Const apagar As String = "DELETE FROM `atend_com_cla_det` WHERE `idatend_com_cla_gru` = 9901; DELETE FROM `atend_com_cla_gru` WHERE `id` = 9901"
            repositorioBase.Executar(apagar)
            repositorioBase.Executar("INSERT INTO `atend_com_cla_gru` (`id`, `descricao`) VALUES (9901, 'GRUPO T'); " &
                                     "INSERT INTO `atend_com_cla_det` (`id`, `idatend_com_cla_gru`, `descricao`, `prazo_horas_urbano`, `prazo_horas_nao_urbano`, " &
                                     "`prazo_horas_urgente_urbano`, `prazo_horas_urgente_nao_urbano`, `dias_horas_uteis`, `nivel_gravidade`, `regra_situacao`) VALUES " &
                                     "(99011, 9901, 'TIPO UM', 12.5, 24, 4, 8, 0, 1, 'L'), (99012, 9901, 'TIPO DOIS', 6, 6, 2, 2, 0, 1, 'C')")
            Try
                p.Menu("mnuCadastros_Comercial_Classificacao_Tipos")
                Dim tela = p.Tela("frmCadastroClassificacaoTipos")
                p.Ui(Sub()
                         Using tela
                             ' SetaCodigo is called late-bound with the detail id and its group
                             ' id.
                             CObj(tela).SetaCodigo("atend_com_cla_det", 99011, 9901)
                             Item(Of TextBox)(tela, "txtDescricao").Text = "TIPO UM EDITADO"
                             Clicar(tela, "cmdSalvar")
                             Assert.Equal("99011", Item(Of TextBox)(tela, "txtId").Text)
                         End Using
                     End Sub)
                ' The stored hours must be exactly 12.5. A save that rounded them would store 12
                ' or 13.
                Assert.Equal(12.5, CDbl(Valor("SELECT `prazo_horas_urbano` FROM `atend_com_cla_det` WHERE `id` = 99011")))
            Finally
                repositorioBase.Executar(apagar)
            End Try
        End Sub

        ' Contas de Contabilização: a month with a member's and a non-member's invoice of one class, exported to Excel:
        ' each total is booked only in the accounts of its own kind (member or non-member), not in both.
        <Fact>
        Public Sub ContasContabilizacao_ExportaCadaTotalSoNasContasDoSeuTipo()
            Const limpa As String = "DELETE FROM `nf` WHERE `anomes_fat` = 209911; DELETE FROM `contas_contabil` WHERE `id_tipo_servico` = '02'"
            ' The Guid in "N" format gives each run its own empty temporary folder, so the single
            ' file found below is this run's export.
            Dim pasta = IO.Path.Combine(IO.Path.GetTempPath(), "contabil" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(pasta)
            repositorioBase.Executar(limpa)
            ' Both invoices are of month 209911 and class 9101. The one with `matricula` '123' is
            ' the 100 booked to the member accounts. The one with NULL is the 40 booked to the
            ' non-member accounts.
            repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `anomes_fat`, `ta`, `codclas`, `valortot`, `matricula`) VALUES " &
                                     "(9911001, 209911, 'B1', '9101', 100, '123'), (9911002, 209911, 'B1', '9101', 40, NULL); " &
                                     "INSERT INTO `contas_contabil` (`id_tipo_servico`, `tabela_tipo_servico`, `conta_associados_debito`, `conta_associados_credito`, " &
                                     "`conta_nassociados_debito`, `conta_nassociados_credito`) VALUES ('02', '01', '1.1.1', '3.1.1', '1.1.2', '3.1.2')")
            Try
                p.Menu("mnuCadastros_Auxiliares_CadContasContabilizacao")
                Dim tela = p.Tela("frmCadastroContasContabilizacao")
                p.Ui(Sub()
                         Using tela
                             ' Any day of November 2099 selects month 209911.
                             Item(Of DateTimePicker)(tela, "dtpMesAno").Value = New Date(2099, 11, 15)
                             Item(Of TextBox)(tela, "txtArquivo").Text = pasta
                             Clicar(tela, "btExportarExcel")
                         End Using
                     End Sub)
                ' Single requires the export to have written exactly one file into the folder.
                Using arquivo = IO.File.OpenRead(IO.Directory.GetFiles(pasta).Single()), planilha As New ClosedXML.Excel.XLWorkbook(arquivo)
                    ' Account | debit | credit of each booked line (the section label lines have no account).
                    Dim lancamentos = planilha.Worksheet("DADOS").RowsUsed().Skip(5).Where(Function(r) r.Cell(2).GetString() <> "").
                                      Select(Function(r) r.Cell(2).GetString() & "|" & r.Cell(7).GetString() & "|" & r.Cell(8).GetString())
                    ' The 100 is debited to 1.1.1 and credited to 3.1.1, and the 40 goes to 1.1.2
                    ' and 3.1.2. An empty cell reads as "".
                    Assert.Equal({"1.1.1|100|", "3.1.1||100", "1.1.2|40|", "3.1.2||40"}, lancamentos)
                End Using
            Finally
                repositorioBase.Executar(limpa)
                ' The folder is deleted with its contents.
                IO.Directory.Delete(pasta, True)
            End Try
        End Sub

        ' Correção Monetária: an IGP-M index opened from the list, Editar and Salvar: it is stored as IGP-M still.
        <Fact>
        Public Sub IndiceCM_SalvarMantemOTipoIGPMDoIndiceAberto()
            Const limpa As String = "DELETE FROM `indicecm` WHERE `mesano` = '2099-10-01'"
            repositorioBase.Executar(limpa)
            repositorioBase.Executar("INSERT INTO `indicecm` (`indice`, `vlrindice`, `mesano`) VALUES ('IGP-M', 1.2345, '2099-10-01')")
            Try
                p.Menu("mnuCadastros_Auxiliares_CorrecaoMonetaria")
                Dim tela = p.Tela("frmCadastroIndiceCM")
                p.Ui(Sub()
                         Using tela
                             Dim lista = Item(Of ListView)(tela, "lvwCorrecaoMonetaria")
                             ' Column 3 shows the month as a date starting "01/10/2099". Single
                             ' requires exactly one row for that month.
                             lista.FocusedItem = lista.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(3).Text.StartsWith("01/10/2099"))
                             Disparar(lista, "OnDoubleClick", EventArgs.Empty)
                             ' Editar and then Salvar are clicked with nothing changed, so only
                             ' the index type loaded from the list reaches the save.
                             Clicar(tela, "btEditar")
                             Clicar(tela, "btSalvar")
                         End Using
                     End Sub)
                Assert.Equal("IGP-M", CStr(Valor("SELECT `indice` FROM `indicecm` WHERE `mesano` = '2099-10-01'")))
            Finally
                repositorioBase.Executar(limpa)
            End Try
        End Sub

        ' Preços Mae: with the month opened last by a double-click (03/2031) and then another row clicked (01/2031),
        ' Excluir removes the clicked row.
        <Fact>
        Public Sub PrecosMae_ExcluirApagaALinhaSelecionada()
            Const apagar As String = "DELETE FROM `preco_mae` WHERE YEAR(`referencia`) = 2031"
            repositorioBase.Executar(apagar)
            ' Two months are stored, January and March of 2031.
            repositorioBase.Executar("INSERT INTO `preco_mae` (`referencia`, `valormenor`, `valormaior`) VALUES ('2031-01-01', 1, 10), ('2031-03-01', 3, 30)")
            Try
                p.Menu("mnuCadastros_Auxiliares_PrecosMae")
                Dim tela = p.Tela("frmCadastroPrecosMae")
                ' Yes answers the delete confirmation.
                p.Caixas.Resposta = DialogResult.Yes
                p.Ui(Sub()
                         Using tela
                             Dim lista = Item(Of ListView)(tela, "lvwPrecosMae")
                             ' Finds the row whose text starts with "01/" plus the month, for
                             ' example "01/03/2031".
                             Dim linha = Function(mes As String) lista.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.StartsWith("01/" & mes))
                             lista.FocusedItem = linha("03/2031")
                             Disparar(lista, "OnDoubleClick", EventArgs.Empty)
                             ' March is loaded by the double click, and then the focus moves to
                             ' January without loading it.
                             lista.FocusedItem = linha("01/2031")
                             Clicar(tela, "btExcluir")
                         End Using
                     End Sub)
                ' Only March may remain. If the loaded March row had been deleted, this would read
                ' 1.
                Assert.Equal(3, CInt(Valor("SELECT MONTH(`referencia`) FROM `preco_mae` WHERE YEAR(`referencia`) = 2031")))
            Finally
                ' The answer is reset so that a later test's boxes are not answered Yes.
                p.Caixas.Resposta = DialogResult.None
                repositorioBase.Executar(apagar)
            End Try
        End Sub
    End Class

End Class
