' Drives the vehicle trip screen frmMovtoVeiculo, and its info screen, through the Tela helpers,
' which reach controls and key handlers by name. Caixas answers the message boxes and records
' their text. Most tests build a trip with NovaViagem and press buttons and fire handlers in the
' order a user would. They then check the screen and the rows Banco.Valor reads from bd_veiculos
' and bd_fatd. The tests depend on seeded rows: vehicle 1, collaborator 2, OS sequences 9001 and
' 9002, order 1, and OS 5001 and 5003.
Imports Xunit
Imports Modulos

' The vehicle trip screen as a user drives it, against the MariaDB of database/210_veiculos.sql.
Public Class MovimentoVeiculoTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so the shared logged-in user is reset before every
    ''' one. Its nome is what the voiding test expects as responsavel.
    ''' </summary>
    Public Sub New()
        classPrincipal.usuario.id = 7
        classPrincipal.usuario.nome = "OPERADOR"
        classPrincipal.usuario.login = "admin"
    End Sub

    ' A new trip of vehicle 1 (with a crane) leaving on pSaida, back two hours later with pKm km more.
    Private Function NovaViagem(ByVal pSaida As Date, Optional ByVal pKm As Integer = 40) As Veiculos.UI.frmMovtoVeiculo
        ' Abrir shows the screen and pumps its events before any control is touched.
        Dim frm = Abrir(New Veiculos.UI.frmMovtoVeiculo(0, 0))
        Clicar(frm, "btNovo")
        Texto(frm, "txtCodigoVeiculo", "1")
        ' Enter through this handler loads the vehicle: its description, its crane fields and
        ' txtKmSaida, which the later steps read.
        Tecla(frm, "txtCodigo_KeyDown", Ctl(Of TextBox)(frm, "txtCodigoVeiculo"), Keys.Enter)
        Ctl(Of ComboBox)(frm, "cmbMotivoSaida").SelectedIndex = 0
        Ctl(Of DateTimePicker)(frm, "txtData").Value = pSaida
        ' Both pickers are on the same day, so 08:00 to 10:00 makes a two-hour trip.
        Ctl(Of DateTimePicker)(frm, "dtpDataChegada").Value = pSaida
        Texto(frm, "txtHoraSaida", "08:00")
        Texto(frm, "txtHoraChegada", "10:00")
        ' Arrival km is the loaded departure km plus pKm, e.g. 1000 + 40 gives "1040". CDec fails
        ' if txtKmSaida is still empty.
        Texto(frm, "txtKmChegada", CStr(CDec(Texto(frm, "txtKmSaida")) + pKm))
        Texto(frm, "txtDescricao", "REDE CAÍDA NA RUA")
        Return frm
    End Function

    <Fact>
    Public Sub Viagem_salva_com_equipe_e_OS_reaberta_e_inutilizada()
        ' Caixas wraps the whole test so the boxes raised by saving, adding crew and voiding are
        ' answered and their texts kept.
        Using caixas As New Caixas
            Dim id As Integer
            ' Read before saving, because after the save the vehicle's km must have risen by the
            ' trip's 40 km.
            Dim km As Decimal = CDec(Banco.Valor("SELECT `km` FROM `bd_veiculos`.`veiculo` WHERE `id` = 1"))
            Using frm = NovaViagem(Today)
                Assert.Equal("CAMINHÃO MUNCK", Texto(frm, "txtDescricaoVeiculo"))
                Assert.True(Ctl(Of MaskedTextBox)(frm, "txtMunckInicio").Enabled)
                Clicar(frm, "btSalvar")
                Assert.Contains("Registro salvo com sucesso.", caixas.Textos)
                ' The code shown after saving is the new trip's id, which the later queries use.
                id = CInt(Texto(frm, "txtCodigoPrincipal"))
                Assert.Equal(km + 40, CDec(Banco.Valor("SELECT `km` FROM `bd_veiculos`.`veiculo` WHERE `id` = 1")))

                ' Crew (second tab): code + Enter, then add.
                Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
                Texto(frm, "txtCodigoColaborador", "2")
                Tecla(frm, "txtCodigoColaborador_KeyDown", Ctl(Of TextBox)(frm, "txtCodigoColaborador"), Keys.Enter)
                ' The Enter handler fills in the name, and btAdd then adds that collaborator.
                Assert.Equal("MARIA SOUZA", Texto(frm, "txtNomeColaborador"))
                Clicar(frm, "btAdd")
                Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 0

                ' OS: F3 opens the search of open OS, which hands protocol and sub back.
                EscolherOS(frm, "9001")
                ' For sequence 9001 the search hands back protocol 5001 and fills the OS
                ' description, leaving the trip's own description unchanged.
                Assert.Equal("5001", Texto(frm, "txtProtocoloOS"))
                Assert.Equal("CONSUMIDOR SEM ENERGIA", Texto(frm, "txtDescricaoOS"))
                Assert.Equal("REDE CAÍDA NA RUA", Texto(frm, "txtDescricao"))
                ' After Button5 and closing the form, the OS link is found in movto_veiculo_os.
                Clicar(frm, "Button5")
            End Using
            ' Checked after the form is disposed; CONCAT_WS joins the columns with '|'.
            Assert.Equal("2|MARIA SOUZA", Banco.Valor("SELECT CONCAT_WS('|', `id_colaborador`, `nome_colaborador`) FROM `bd_veiculos`.`movto_veiculo_det` WHERE `id_movto_veiculo` = " & id))
            Assert.Equal("5001|1", Banco.Valor("SELECT CONCAT_WS('|', `protocolo`, `sub_protocolo`) FROM `bd_veiculos`.`movto_veiculo_os` WHERE `id_movto_veiculo` = " & id))

            ' Reopened by its code.
            Using frm = Abrir(New Veiculos.UI.frmMovtoVeiculo(0, 0))
                Texto(frm, "txtCodigo", id.ToString())
                ' Opening by code uses the txtCodigo_KeyDown1 handler, not the one NovaViagem uses
                ' for the vehicle.
                Tecla(frm, "txtCodigo_KeyDown1", Ctl(Of TextBox)(frm, "txtCodigo"), Keys.Enter)
                ' The code comes back padded to five digits, e.g. id 42 shows as "00042"; CInt
                ' read that padded text after saving.
                Assert.Equal(Format(id, "00000"), Texto(frm, "txtCodigoPrincipal"))
                Assert.Equal("MK-01", Texto(frm, "txtIndicativo"))
                Assert.Equal("08:00", Texto(frm, "txtHoraSaida"))
                Assert.Equal("REDE CAÍDA NA RUA", Texto(frm, "txtDescricao"))
                Assert.Equal("MARIA SOUZA", Ctl(Of ListView)(frm, "lvColaboradores").Items(0).SubItems(1).Text)
                Assert.Equal("5001", Ctl(Of ListView)(frm, "lvOS").Items(0).SubItems(1).Text)
                ' Exactly two history entries exist at this point.
                Assert.Equal(2, Ctl(Of ListView)(frm, "lvHistorico").Items.Count)
                Assert.Equal("Editável", Ctl(Of ToolStripStatusLabel)(frm, "lblStatus").Text)

                ' Printed: the movement with its crew and OS, in the report viewer.
                Clicar(frm, "btImprimir")
                ' The viewer is the last open form with this title. Its first control's first
                ' control holds one tab per table, named after the table, each with a grid bound
                ' to a DataTable.
                Dim visualizador = Application.OpenForms.Cast(Of Form)().Last(Function(f) f.Text = "Movimentação de Veículos")
                Dim abas = visualizador.Controls(0).Controls(0)
                Dim tripulantes = CType(CType(abas.Controls.Cast(Of TabPage)().Single(Function(p) p.Text = "movto_veiculo_det").Controls(0), DataGridView).DataSource, DataTable)
                Assert.Equal("MARIA SOUZA", tripulantes.Rows.Cast(Of DataRow)().Single()("nome_colaborador"))
                Dim movimento = CType(CType(abas.Controls.Cast(Of TabPage)().Single(Function(p) p.Text = "movto_veiculo").Controls(0), DataGridView).DataSource, DataTable)
                ' The row's id is compared as text with the saved id.
                Assert.Equal(id.ToString(), movimento.Rows.Cast(Of DataRow)().Single()("id"))
                visualizador.Close()

                ' Voided: confirmed, then frmInutilizacao (modal) asks the reason.
                caixas.Resposta = DialogResult.Yes
                ' Set up before the click because btInutilizar does not return while
                ' frmInutilizacao is shown. The timer fills in the reason and confirms from inside
                ' that modal loop.
                Using New Quando(Of Veiculos.UI.frmInutilizacao)(Sub(inut)
                                                                    Texto(inut, "txtMotivo", "LANÇADO EM DUPLICIDADE")
                                                                    Clicar(inut, "btExcluir")
                                                                End Sub)
                    Clicar(frm, "btInutilizar")
                End Using
                ' Set back to None so later boxes are just closed.
                caixas.Resposta = DialogResult.None
                ' After voiding, the screen is cleared.
                Assert.Equal("", Texto(frm, "txtCodigoPrincipal"))
            End Using
            Assert.Equal(1, CInt(Banco.Valor("SELECT COUNT(*) FROM `bd_veiculos`.`movto_veiculo` WHERE `data_cancelamento` IS NOT NULL AND `id` = " & id)))
            ' The reason typed in frmInutilizacao and the user name set in the constructor, in the
            ' cancelamento row keyed by the trip's id.
            Assert.Equal("LANÇADO EM DUPLICIDADE|OPERADOR", Banco.Valor("SELECT CONCAT_WS('|', `motivo`, `responsavel`) FROM `bd_veiculos`.`cancelamento` WHERE `id` = " & id))
            Assert.Equal(1, CInt(Banco.Valor("SELECT COUNT(*) FROM `bd_veiculos`.`movto_veiculo_historico` WHERE `historico` = 'INUTILIZADO/CANCELADO' AND `id_movto_veiculo` = " & id)))

            ' A voided trip opens locked.
            Using frm = Abrir(New Veiculos.UI.frmMovtoVeiculo(0, 0))
                ' Loaded through the public Localizar instead of the code field and Enter.
                frm.Localizar(id)
                Assert.Equal("Inutilizado", Ctl(Of ToolStripStatusLabel)(frm, "lblStatus").Text)
                Assert.False(Ctl(Of GroupBox)(frm, "grpLancto").Enabled)
            End Using
        End Using
    End Sub

    ' The OS search: its text, the chosen row handed back as protocol and sub.
    Private Sub EscolherOS(ByVal frm As Veiculos.UI.frmMovtoVeiculo, ByVal sequencia As String)
        ' F3 goes to the OS code handler with txtProtocoloOS as sender. Aberta looks for the
        ' search screen right after, so it must be open once Tecla returns.
        Tecla(frm, "txtCodigoOS_KeyDown", Ctl(Of TextBox)(frm, "txtProtocoloOS"), Keys.F3)
        Dim pesquisa = Aberta(Of DorvoLia.Frm_Pesquisa_Simples)()
        Texto(pesquisa, "Txt_Criterios", sequencia)
        Clicar(pesquisa, "Btn_Pesquisar")
        Dim grade = Ctl(Of DataGridView)(pesquisa, "Dwg_Dados")
        ' The first result row is taken, so the sequence must match at least one open OS.
        grade.Rows(0).Selected = True
        Tecla(pesquisa, "Dwg_Dados_KeyDown", grade, Keys.Enter)
    End Sub

    <Fact>
    Public Sub OS_mae_de_falta_de_energia_traz_as_filhas()
        Using caixas As New Caixas
            Using frm = NovaViagem(Today)
                Clicar(frm, "btSalvar")
                Dim id As Integer = CInt(Texto(frm, "txtCodigoPrincipal"))
                ' Sequence 9002 is the one the box text below calls an OS Mãe.
                EscolherOS(frm, "9002")
                ' Yes accepts that prompt, after which both 5002 and 5003 are linked.
                caixas.Resposta = DialogResult.Yes
                Clicar(frm, "Button5")
                Assert.Contains(caixas.Textos, Function(t) t.StartsWith("Esta ordem de serviço é uma OS Mãe"))
                ' GROUP_CONCAT ordered by protocol gives "5002,5003" whatever the insert order.
                Assert.Equal("5002,5003", Banco.Valor("SELECT GROUP_CONCAT(`protocolo` ORDER BY `protocolo`) FROM `bd_veiculos`.`movto_veiculo_os` WHERE `id_movto_veiculo` = " & id))
                Assert.Equal(2, Ctl(Of ListView)(frm, "lvOS").Items.Count)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Quilometragem_acima_do_limite_pede_confirmacao()
        Using caixas As New Caixas
            ' Counts the whole table, so the comparisons hold only if nothing else inserts trips
            ' meanwhile.
            Dim antes As Integer = CInt(Banco.Valor("SELECT COUNT(*) FROM `bd_veiculos`.`movto_veiculo`"))
            ' 600 km of travel, over the 500 km named in the prompt below.
            Using frm = NovaViagem(Today, 600)
                ' No on the prompt stops the save, so the row count stays as before.
                caixas.Resposta = DialogResult.No
                Clicar(frm, "btSalvar")
                Assert.Contains("A quilometragem total dessa movimentação está superior a 500 km rodados." & vbLf & "Deseja continuar?", caixas.Textos)
                Assert.Equal(antes, CInt(Banco.Valor("SELECT COUNT(*) FROM `bd_veiculos`.`movto_veiculo`")))
                ' Yes on the same prompt lets the second click save one row.
                caixas.Resposta = DialogResult.Yes
                Clicar(frm, "btSalvar")
                Assert.Equal(antes + 1, CInt(Banco.Valor("SELECT COUNT(*) FROM `bd_veiculos`.`movto_veiculo`")))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Viagem_de_mes_fechado_e_recusada()
        Using caixas As New Caixas
            Dim antes As Integer = CInt(Banco.Valor("SELECT COUNT(*) FROM `bd_veiculos`.`movto_veiculo`"))
            ' A departure in the previous month, which the screen treats as closed.
            Dim mesPassado As Date = Today.AddMonths(-1)
            Using frm = NovaViagem(mesPassado)
                Clicar(frm, "btSalvar")
                Assert.Contains("A data de saída do veículo pertence ao mês " & Format(mesPassado, "MM/yyyy") & ", o qual está fechado!", caixas.Textos)
                ' An empty code means nothing was saved; the count after closing confirms it.
                Assert.Equal("", Texto(frm, "txtCodigoPrincipal"))
            End Using
            Assert.Equal(antes, CInt(Banco.Valor("SELECT COUNT(*) FROM `bd_veiculos`.`movto_veiculo`")))
        End Using
    End Sub

    <Fact>
    Public Sub Viagem_nova_com_ordem_grava_o_vinculo()
        Using caixas As New Caixas
            Using frm = NovaViagem(Today)
                ' Order 1 plus Enter loads the order's number into txtOrdem.
                Texto(frm, "txtCodigoOrdem", "1")
                Tecla(frm, "txtCodigoOrdem_KeyDown", Ctl(Of TextBox)(frm, "txtCodigoOrdem"), Keys.Enter)
                Assert.Equal("2026.001", Texto(frm, "txtOrdem"))
                Clicar(frm, "btSalvar")
                Dim id As Integer = CInt(Texto(frm, "txtCodigoPrincipal"))
                ' The link row stores the order's id, number and type.
                Assert.Equal("1|2026.001|ODI", Banco.Valor("SELECT CONCAT_WS('|', `id_ordem`, `ordem`, `tipo`) FROM `bd_veiculos`.`movto_veiculo_ordem` WHERE `id_movto_veiculo` = " & id))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Km_de_chegada_sem_km_de_saida_e_salva()
        Using caixas As New Caixas
            Using frm = NovaViagem(Today)
                ' Cleared after NovaViagem computed the arrival km from it, so only the arrival km
                ' is left.
                Texto(frm, "txtKmSaida", "")
                ' Yes answers any confirmation the save raises.
                caixas.Resposta = DialogResult.Yes
                Clicar(frm, "btSalvar")
                Assert.Contains("Registro salvo com sucesso.", caixas.Textos)
                Dim id As Integer = CInt(Texto(frm, "txtCodigoPrincipal"))
                ' Saved with km_saida NULL and km_chegada set.
                Assert.Equal(1, CInt(Banco.Valor("SELECT COUNT(*) FROM `bd_veiculos`.`movto_veiculo` WHERE `km_saida` IS NULL AND `km_chegada` IS NOT NULL AND `id` = " & id)))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Colaborador_digitado_sem_Enter_nao_e_incluido()
        Using caixas As New Caixas
            Using frm = NovaViagem(Today)
                Clicar(frm, "btSalvar")
                Dim id As Integer = CInt(Texto(frm, "txtCodigoPrincipal"))
                Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
                ' Typed without Enter, so no collaborator is loaded and btAdd reports it as not
                ' found.
                Texto(frm, "txtCodigoColaborador", "2")
                Clicar(frm, "btAdd")
                Assert.Contains("Colaborador não localizado.", caixas.Textos)
                Assert.Equal(0, Ctl(Of ListView)(frm, "lvColaboradores").Items.Count)
                ' No inclusion history row is written for the trip either.
                Assert.Equal(0, CInt(Banco.Valor("SELECT COUNT(*) FROM `bd_veiculos`.`movto_veiculo_historico` WHERE `historico` LIKE 'INCLUSÃO DE COLABORADOR%' AND `id_movto_veiculo` = " & id)))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Impressao_de_viagem_nao_salva_nada_imprime()
        Using caixas As New Caixas
            Using frm = NovaViagem(Today)
                Clicar(frm, "btImprimir")
                ' The trip screen itself is left out, so only a separate viewer with this title
                ' would fail the check.
                Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) f IsNot frm AndAlso f.Text = "Movimentação de Veículos")
            End Using
        End Using
    End Sub

    ' The times of OS 5001 and 5003; 5003 is taken off the list by a double click before saving.
    <Fact>
    Public Sub Horarios_nao_vao_para_a_OS_tirada_da_lista()
        Using caixas As New Caixas
            ' COALESCE turns a NULL arrival time into '-', so the before and after values compare
            ' as text even when none is set.
            Dim antes = Banco.Valor("SELECT COALESCE(CAST(`data_atend_chegada` AS CHAR), '-') FROM `bd_fatd`.`os` WHERE `id` = 5003")
            ' The info screen is opened directly on OS 5001 with "5001,5003" as its list, which
            ' the two items below reflect.
            Using info = Abrir(New Veiculos.UI.frmMovtoVeiculoInfo(5001, 1, classPrincipal.strBD_Veiculos, classPrincipal.strBD_FatD, False, "5001,5003"))
                Dim lista = Ctl(Of ListView)(info, "lvOS")
                Assert.Equal(2, lista.Items.Count)
                lista.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = "5003").Selected = True
                ' The double-click handler is called through Tecla; its KeyEventArgs is passed
                ' where the handler takes EventArgs.
                Tecla(info, "lvOS_DoubleClick", lista, Keys.None)
                Assert.Equal(1, lista.Items.Count)
                Dim chegada = Ctl(Of DateTimePicker)(info, "dtpChegada")
                ' Today plus 9.25 hours is 09:15, and the picker is ticked as a user would do it.
                chegada.Value = Today.AddHours(9.25)
                chegada.Checked = True
                Clicar(info, "btSalvar")
                Assert.Contains("Informações salvas com sucesso.", caixas.Textos)
            End Using
            ' Only 5001 gets the time, as yyyy-MM-dd 09:15:00; 5003, taken off the list, keeps its
            ' earlier value.
            Assert.Equal(Format(Today, "yyyy-MM-dd") & " 09:15:00", Banco.Valor("SELECT CAST(`data_atend_chegada` AS CHAR) FROM `bd_fatd`.`os` WHERE `id` = 5001"))
            Assert.Equal(antes, Banco.Valor("SELECT COALESCE(CAST(`data_atend_chegada` AS CHAR), '-') FROM `bd_fatd`.`os` WHERE `id` = 5003"))
        End Using
    End Sub

End Class
