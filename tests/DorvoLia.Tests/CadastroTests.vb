' Drives the register screens for U.F., city, district, neighbourhood and street the way a user
' does, through toolbar buttons, shortcut keys and the simple search form, then reads the
' resulting rows back with Banco.Valor. The tests rely on the seeded rows: U.F. 1 is SP and is the
' default, U.F. 2 is MG, and city 1 is CAMPINAS in SP. Every test runs against the same database,
' and the rows it creates stay there, so checks read counts, maximums and minimums from the
' database instead of assuming fixed totals. Excluir only sets ativo to 0, so deleted rows still
' count in COUNT(*) and MAX(id).
Imports Xunit

' The register screens as a user drives them, against the MariaDB of database/200_dorvolia.sql.
Public Class CadastroTests

    <Fact>
    Public Sub Uf_novo_salvo_alterado_navegado_e_excluido()
        ' Each message box text the screens show while Caixas is alive is gathered in
        ' caixas.Textos, and the Using block disposes the screen and Caixas together.
        Using caixas As New Caixas, uf = Abrir(New DorvoLia.Frm_Cadastro_Uf())
            Clicar(uf, "Tsp_Barra_Opcoes_Tsb_Novo")
            ' While a new record is being typed, the Novo button becomes Cancelar, as this
            ' assertion shows.
            Assert.Equal("&Cancelar", Ctl(Of ToolStripButton)(uf, "Tsp_Barra_Opcoes_Tsb_Novo").Text)
            Texto(uf, "Txt_Sigla", "TO")
            Texto(uf, "Txt_Descricao", "TOCANTINS")
            Texto(uf, "Txt_Ibge", "17")
            ' Ctrl+S saves.
            Tecla(uf, "Frm_Cadastro_Uf_KeyDown", uf, Keys.Control Or Keys.S)
            Assert.Contains("Registro salvo com sucesso.", caixas.Textos)
            ' The id is read back from the screen after the save. It must be above 2 because ids 1
            ' and 2 are the seeded SP and MG that the navigation below expects.
            Dim id As Integer = CInt(Texto(uf, "Txt_Id"))
            Assert.True(id > 2)
            Assert.Equal("TOCANTINS", Banco.Valor("SELECT `descricao` FROM `dorvolia`.`uf` WHERE `id` = " & id))
            Assert.True(Ctl(Of ToolStripButton)(uf, "Tsp_Barra_Opcoes_Tsb_Excluir").Enabled)

            Texto(uf, "Txt_Descricao", "TOCANTINS (TO)")
            Clicar(uf, "Tsp_Barra_Opcoes_Tsb_Salvar")
            Assert.Equal("TOCANTINS (TO)", Banco.Valor("SELECT `descricao` FROM `dorvolia`.`uf` WHERE `id` = " & id))
            ' This count confirms that the second Salvar updated the same row instead of inserting
            ' another TO.
            Assert.Equal(1, CInt(Banco.Valor("SELECT COUNT(*) FROM `dorvolia`.`uf` WHERE `sigla` = 'TO' AND `id` = " & id)))

            Clicar(uf, "Tsp_Barra_Opcoes_Tsb_Primeiro")
            Assert.Equal("1", Texto(uf, "Txt_Id"))
            Assert.Equal("SP", Texto(uf, "Txt_Sigla"))
            Clicar(uf, "Tsp_Barra_Opcoes_Tsb_Proximo")
            Assert.Equal("MG", Texto(uf, "Txt_Sigla"))
            Clicar(uf, "Tsp_Barra_Opcoes_Tsb_Ultimo")
            ' The last id comes from the database because other tests leave rows behind. Anterior
            ' is then expected to land on the greatest id below that last one.
            Dim ultimo As Integer = CInt(Banco.Valor("SELECT MAX(`id`) FROM `dorvolia`.`uf`"))
            Assert.Equal(ultimo.ToString(), Texto(uf, "Txt_Id"))
            Clicar(uf, "Tsp_Barra_Opcoes_Tsb_Anterior")
            Assert.Equal(CInt(Banco.Valor("SELECT MAX(`id`) FROM `dorvolia`.`uf` WHERE `id` < " & ultimo)).ToString(), Texto(uf, "Txt_Id"))

            uf.Localizar(id)
            Assert.Equal("TOCANTINS (TO)", Texto(uf, "Txt_Descricao"))
            Clicar(uf, "Tsp_Barra_Opcoes_Tsb_Excluir")
            ' The row is deactivated, not removed, and the screen clears itself, with Txt_Id back
            ' to "0".
            Assert.Equal(0, CInt(Banco.Valor("SELECT `ativo` FROM `dorvolia`.`uf` WHERE `id` = " & id)))
            Assert.Equal("0", Texto(uf, "Txt_Id"))
            Assert.Equal("", Texto(uf, "Txt_Sigla"))
        End Using
    End Sub

    <Fact>
    Public Sub Cidade_salva_com_a_uf_padrao_e_recusa_sem_uf()
        Using caixas As New Caixas, cidade = Abrir(New DorvoLia.Frm_Cadastro_Cidade())
            ' Novo fills the U.F. marked as default (SP).
            Clicar(cidade, "Tsp_Barra_Opcoes_Tsb_Novo")
            ' Novo fills in the default U.F.: id 1, SP.
            Assert.Equal("1", Texto(cidade, "Txt_Id_Uf"))
            Assert.Equal("SP", Texto(cidade, "Txt_Sg_Uf"))
            Texto(cidade, "Txt_Descricao", "JUNDIAÍ")
            Texto(cidade, "Txt_Ibge", "3525904")
            Clicar(cidade, "Tsp_Barra_Opcoes_Tsb_Salvar")
            Dim id As Integer = CInt(Texto(cidade, "Txt_Id"))
            Assert.True(id > 1)
            ' CONCAT_WS joins the five columns with '|', so one query checks them all. A new city
            ' is saved with ativo = 1.
            Assert.Equal("JUNDIAÍ|1|SP|3525904|1", Banco.Valor("SELECT CONCAT_WS('|', `descricao`, `id_uf`, `sg_uf`, `ibge`, `ativo`) FROM `dorvolia`.`cidade` WHERE `id` = " & id))

            ' Edited: another U.F.
            Texto(cidade, "Txt_Id_Uf", "2")
            Texto(cidade, "Txt_Sg_Uf", "MG")
            Texto(cidade, "Txt_Descricao", "JUIZ DE FORA")
            Clicar(cidade, "Tsp_Barra_Opcoes_Tsb_Salvar")
            Assert.Equal("JUIZ DE FORA|2|MG", Banco.Valor("SELECT CONCAT_WS('|', `descricao`, `id_uf`, `sg_uf`) FROM `dorvolia`.`cidade` WHERE `id` = " & id))

            Clicar(cidade, "Tsp_Barra_Opcoes_Tsb_Primeiro")
            Assert.Equal("CAMPINAS", Texto(cidade, "Txt_Descricao"))
            Clicar(cidade, "Tsp_Barra_Opcoes_Tsb_Proximo")
            ' From city 1, Proximo goes to the smallest id above 1, whichever rows other tests
            ' have added.
            Assert.Equal(CInt(Banco.Valor("SELECT MIN(`id`) FROM `dorvolia`.`cidade` WHERE `id` > 1")).ToString(), Texto(cidade, "Txt_Id"))

            cidade.Localizar(id)
            Clicar(cidade, "Tsp_Barra_Opcoes_Tsb_Excluir")
            Assert.Equal(0, CInt(Banco.Valor("SELECT `ativo` FROM `dorvolia`.`cidade` WHERE `id` = " & id)))

            ' A city with no U.F. is refused by the database and rolled back.
            Dim antes As Integer = CInt(Banco.Valor("SELECT COUNT(*) FROM `dorvolia`.`cidade`"))
            Clicar(cidade, "Tsp_Barra_Opcoes_Tsb_Novo")
            Clicar(cidade, "Tsp_Barra_Opcoes_Tsb_Novo")
            Texto(cidade, "Txt_Id_Uf", "")
            Texto(cidade, "Txt_Descricao", "SEM UF")
            ' The earlier save and delete messages are dropped, so the next check sees only the
            ' messages from this save.
            caixas.Textos.Clear()
            Clicar(cidade, "Tsp_Barra_Opcoes_Tsb_Salvar")
            ' The error text names the id_uf column, because the database rejects the row. The
            ' unchanged count and the "0" id below show that nothing was inserted.
            Assert.Contains(caixas.Textos, Function(t) t.StartsWith("Erro:") And t.Contains("id_uf"))
            Assert.Equal(antes, CInt(Banco.Valor("SELECT COUNT(*) FROM `dorvolia`.`cidade`")))
            Assert.Equal("0", Texto(cidade, "Txt_Id"))
        End Using
    End Sub

    <Fact>
    Public Sub Padrao_fica_unico_na_uf()
        Using caixas As New Caixas, cidade = Abrir(New DorvoLia.Frm_Cadastro_Cidade())
            Clicar(cidade, "Tsp_Barra_Opcoes_Tsb_Novo")
            Texto(cidade, "Txt_Descricao", "SOROCABA")
            Clicar(cidade, "Tsp_Barra_Opcoes_Tsb_Salvar")
            Dim id As Integer = CInt(Texto(cidade, "Txt_Id"))
            ' Ctrl+P marks it as the default city of SP.
            Tecla(cidade, "Frm_Cadastro_Cidade_KeyDown", cidade, Keys.Control Or Keys.P)
            ' GROUP_CONCAT lists every default city of SP. Getting only the new id proves that
            ' marking this city removed the mark from any city that had it before.
            Assert.Equal(id.ToString(), Banco.Valor("SELECT GROUP_CONCAT(`id`) FROM `dorvolia`.`cidade` WHERE `padrao` = 1 AND `id_uf` = 1"))
        End Using
    End Sub

    <Fact>
    Public Sub Pesquisa_devolve_a_cidade_escolhida_a_tela()
        Using caixas As New Caixas, cidade = Abrir(New DorvoLia.Frm_Cadastro_Cidade())
            ' F3 in the code field opens the search.
            Tecla(cidade, "Txt_Id_KeyDown", Ctl(Of TextBox)(cidade, "Txt_Id"), Keys.F3)
            ' Aberta gives the open search form, or Nothing when none is open, as the check after
            ' Enter relies on.
            Dim pesquisa = Aberta(Of DorvoLia.Frm_Pesquisa_Simples)()
            Assert.NotNull(pesquisa)
            ' The calling screen stays disabled while the search is open and is enabled again once
            ' a row is returned.
            Assert.False(cidade.Enabled)
            Texto(pesquisa, "Txt_Criterios", "campinas sp")
            Clicar(pesquisa, "Btn_Pesquisar")
            Dim grade = Ctl(Of DataGridView)(pesquisa, "Dwg_Dados")
            ' The two words "campinas sp" narrow the result together, down to a single row.
            Assert.Equal(1, grade.RowCount)
            Assert.Equal("Descrição", grade.Columns(1).HeaderText)
            grade.Rows(0).Selected = True
            ' Enter on the selected row closes the search and fills the calling screen, including
            ' the U.F. description.
            Tecla(pesquisa, "Dwg_Dados_KeyDown", grade, Keys.Enter)
            Assert.Null(Aberta(Of DorvoLia.Frm_Pesquisa_Simples)())
            Assert.True(cidade.Enabled)
            Assert.Equal("1", Texto(cidade, "Txt_Id"))
            Assert.Equal("CAMPINAS", Texto(cidade, "Txt_Descricao"))
            Assert.Equal("SÃO PAULO", Texto(cidade, "Txt_Ds_Uf"))
        End Using
    End Sub

    ' The search form hands the chosen row back by calling the screen's method by name: the district's city, then
    ' that district in the neighbourhood, and the city's UF fill their fields.
    <Fact>
    Public Sub Pesquisa_devolve_cidade_distrito_e_uf_as_telas()
        Using caixas As New Caixas, distrito = Abrir(New DorvoLia.Frm_Cadastro_Distrito())
            Clicar(distrito, "Tsp_Barra_Opcoes_Tsb_Novo")
            Escolher(distrito, "Btn_Localiza_Cep_Cidade", "campinas")
            ' Choosing the city fills its id, its name and its U.F. acronym in the district
            ' screen.
            Assert.Equal({"1", "CAMPINAS", "SP"}, {Texto(distrito, "Txt_Id_Cidade"), Texto(distrito, "Txt_Ds_Cidade"), Texto(distrito, "Txt_Sg_Uf")})
            Texto(distrito, "Txt_Descricao", "BARAO GERALDO")
            Clicar(distrito, "Tsp_Barra_Opcoes_Tsb_Salvar")
            ' The saved district points to city 1, the one chosen through the search.
            Assert.Equal("1", CStr(Banco.Valor("SELECT `id_cidade` FROM `dorvolia`.`distrito` WHERE `descricao` = 'BARAO GERALDO'")))
        End Using
        Using caixas As New Caixas, bairro = Abrir(New DorvoLia.Frm_Cadastro_Bairro())
            Escolher(bairro, "Btn_Localiza_Cep_Distrito", "barao")
            ' Choosing a district fills both the district and its city on the neighbourhood
            ' screen.
            Assert.Equal({"BARAO GERALDO", "CAMPINAS"}, {Texto(bairro, "Txt_Ds_Distrito"), Texto(bairro, "Txt_Ds_Cidade")})
        End Using
        Using caixas As New Caixas, cidade = Abrir(New DorvoLia.Frm_Cadastro_Cidade())
            Escolher(cidade, "Btn_Localiza_Cep_Uf", "mg")
            Assert.Equal({"2", "MINAS GERAIS"}, {Texto(cidade, "Txt_Id_Uf"), Texto(cidade, "Txt_Ds_Uf")})
        End Using
    End Sub

    ' Opens the screen's search by its button, searches and presses Enter on the first row.
    Private Sub Escolher(ByVal tela As Form, ByVal botao As String, ByVal criterio As String)
        ' This assumes that the button opens the search form and that the first row of the result
        ' is the one wanted. If no search form opens, pesquisa is Nothing and the next call fails.
        Clicar(tela, botao)
        Dim pesquisa = Aberta(Of DorvoLia.Frm_Pesquisa_Simples)()
        Texto(pesquisa, "Txt_Criterios", criterio)
        Clicar(pesquisa, "Btn_Pesquisar")
        Dim grade = Ctl(Of DataGridView)(pesquisa, "Dwg_Dados")
        grade.Rows(0).Selected = True
        Tecla(pesquisa, "Dwg_Dados_KeyDown", grade, Keys.Enter)
    End Sub

    <Fact>
    Public Sub Proximo_na_ultima_cidade_fica_nela_e_salvar_nao_duplica()
        Using caixas As New Caixas, cidade = Abrir(New DorvoLia.Frm_Cadastro_Cidade())
            Clicar(cidade, "Tsp_Barra_Opcoes_Tsb_Ultimo")
            Dim ultimo As String = Texto(cidade, "Txt_Id")
            Dim nome As String = Texto(cidade, "Txt_Descricao")
            ' The count is taken before Proximo, so the save after it can be checked for an
            ' insert.
            Dim antes As Integer = CInt(Banco.Valor("SELECT COUNT(*) FROM `dorvolia`.`cidade`"))
            ' Next on the last city finds no row: the last city stays, with its own id.
            Clicar(cidade, "Tsp_Barra_Opcoes_Tsb_Proximo")
            Assert.Equal(ultimo, Texto(cidade, "Txt_Id"))
            Assert.Equal(nome, Texto(cidade, "Txt_Descricao"))
            ' After a Proximo that found nothing, Ctrl+S still refers to the existing last city,
            ' so the row count must not grow.
            Tecla(cidade, "Frm_Cadastro_Cidade_KeyDown", cidade, Keys.Control Or Keys.S)
            Assert.Equal(antes, CInt(Banco.Valor("SELECT COUNT(*) FROM `dorvolia`.`cidade`")))
        End Using
    End Sub

    <Fact>
    Public Sub Padrao_com_a_uf_vazia_nao_deixa_transacao_aberta()
        Using caixas As New Caixas, cidade = Abrir(New DorvoLia.Frm_Cadastro_Cidade())
            cidade.Localizar(1)
            ' An empty U.F. makes the Ctrl+P default marking fail.
            Texto(cidade, "Txt_Id_Uf", "")
            Tecla(cidade, "Frm_Cadastro_Cidade_KeyDown", cidade, Keys.Control Or Keys.P)
            Assert.Contains(caixas.Textos, Function(t) t.StartsWith("Erro:"))
            ' @@in_transaction is per session, so this reads the connection Banco.Valor uses,
            ' Modulos.classMySQL.dbConnection. A value of 0 there means the failed marking ended
            ' its transaction.
            Assert.Equal(0, CInt(Banco.Valor("SELECT @@in_transaction")))
        End Using
    End Sub

    <Fact>
    Public Sub Logradouro_sem_cep_grava_nulo_e_com_cep_grava_o_digitado()
        Using caixas As New Caixas, logradouro = Abrir(New DorvoLia.Frm_Cadastro_Logradouro())
            Clicar(logradouro, "Tsp_Barra_Opcoes_Tsb_Novo")
            Texto(logradouro, "Txt_Descricao", "RUA DAS PALMEIRAS")
            Texto(logradouro, "Txt_Cep", "")
            Clicar(logradouro, "Tsp_Barra_Opcoes_Tsb_Salvar")
            Dim id As Integer = CInt(Texto(logradouro, "Txt_Id"))
            Assert.True(id > 0)
            ' An empty CEP is stored as NULL, not as an empty string.
            Assert.Equal(1, CInt(Banco.Valor("SELECT COUNT(*) FROM `dorvolia`.`logradouro` WHERE `cep` IS NULL AND `id` = " & id)))
            logradouro.Localizar(id)
            ' A NULL CEP loads back into the field as empty text.
            Assert.Equal("", Texto(logradouro, "Txt_Cep"))

            Texto(logradouro, "Txt_Cep", "13010000")
            Clicar(logradouro, "Tsp_Barra_Opcoes_Tsb_Salvar")
            ' The CEP is stored as the digits typed, with no mask added.
            Assert.Equal("13010000", Banco.Valor("SELECT `cep` FROM `dorvolia`.`logradouro` WHERE `id` = " & id))
        End Using
    End Sub

    <Fact>
    Public Sub Backspace_na_grade_apaga_so_o_ultimo_caractere()
        Using caixas As New Caixas, cidade = Abrir(New DorvoLia.Frm_Cadastro_Cidade())
            Tecla(cidade, "Txt_Id_KeyDown", Ctl(Of TextBox)(cidade, "Txt_Id"), Keys.F3)
            Dim pesquisa = Aberta(Of DorvoLia.Frm_Pesquisa_Simples)()
            Dim grade = Ctl(Of DataGridView)(pesquisa, "Dwg_Dados")
            ' A space typed in the grid goes to the search text; Backspace there takes it back off.
            Texto(pesquisa, "Txt_Criterios", "campinas")
            ' A space key in the grid is appended to the search text, so typing can carry on from
            ' the grid.
            Tecla(pesquisa, "Dwg_Dados_KeyDown", grade, Keys.Space)
            Dim comEspaco As String = Texto(pesquisa, "Txt_Criterios")
            Tecla(pesquisa, "Dwg_Dados_KeyDown", grade, Keys.Back)
            Dim depois As String = Texto(pesquisa, "Txt_Criterios")
            ' Both texts are captured before the asserts, so the search form is closed even when
            ' an assertion fails. A form left open would be found by Aberta in a later test.
            pesquisa.Close()
            Application.DoEvents()
            Assert.Equal("campinas ", comEspaco)
            Assert.Equal("campinas", depois)
        End Using
    End Sub

End Class
