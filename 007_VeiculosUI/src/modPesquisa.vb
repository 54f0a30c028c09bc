' Declares the column sets for a shared search window and opens that window over one table at a
' time. Each Pesquisar method builds a new DorvoLia.Frm_Pesquisa_Simples and fills it in: the
' owner form, the caller's method name, a table name usually qualified by schema, an optional
' criterion, a sort order and the three column arrays for that table. It then shows the window
' non-modally over the owner. The schema comes from a parameter, from
' classPrincipal.strBD_Veiculos or from a configuration key, or is left off for the product table.
' The methods return nothing and finish as soon as the window is shown.
Imports Modulos

''' <summary>
''' Each search has three parallel arrays: p6 holds the column captions, p7 the SQL expressions
''' listed, and p8 the expressions used for filtering. Entry i of each array describes the same
''' column, so adding, removing or reordering a column means changing all three at the same
''' position. Each Pesquisar method hands one set to DorvoLia.Frm_Pesquisa_Simples.
''' </summary>
Module modPesquisa

    ''' <summary>
    ''' The second item of each caption pair is a one-letter code (D, C or E) passed to the search
    ''' window together with the caption, which decides what it means. This set and the
    ''' movement-by-collaborator set are Private, so only the methods in this module can hand them
    ''' over.
    ''' </summary>
    Private p6CustosOutros As String(,) = {{"Código", "D"}, {"Data", "C"}, {"Tipo de Custo", "E"}, {"Veículo", "E"}, {"Fornecedor", "E"}, {"Valor da NF", "D"}}
    ''' <summary>
    ''' MySQL FORMAT(x, 2) writes 1234.5 as 1,234.50. The three REPLACE calls then turn '.' into
    ''' '|', ',' into '.' and '|' into ',', which gives 1.234,50. The temporary '|' stops the second
    ''' swap from undoing the first. The filter array repeats the whole expression, so text typed as
    ''' 1.234,50 is matched against the same string the grid shows.
    ''' </summary>
    Private p7CustosOutros As String() = {"id", "data", "descricao_tipo_custo", "descricao_veiculo", "descricao_fornecedor", "REPLACE(REPLACE(REPLACE(FORMAT(`valor_nf`, 2), '.', '|'), ',', '.'), '|', ',')"}
    Private p8CustosOutros As String() = {"id", "data", "descricao_tipo_custo", "descricao_veiculo", "descricao_fornecedor", "REPLACE(REPLACE(REPLACE(FORMAT(`valor_nf`, 2), '.', '|'), ',', '.'), '|', ',')"}

    ''' <summary>
    ''' Every column caption here lines up with the expression at the same index in the two arrays
    ''' below. The Colaborador column shows a padded code joined to the name rather than the bare
    ''' id.
    ''' </summary>
    Private p6MovtoColaborador As String(,) = {{"Código", "D"}, {"Colaborador", "D"}, {"Data", "C"}, {"Cód. Ordem", "D"}, {"Tipo Ordem", "C"}, {"Ordem", "E"}, {"Sub-Ordem", "E"}, {"Descrição Ordem", "E"}, {"Evento", "E"}, {"Qtde. Horas", "D"}}
    ''' <summary>
    ''' LPAD pads the collaborator id to five characters with zeros, so 42 becomes 00042 and the
    ''' cell reads "00042 - " followed by the name. MySQL LPAD also cuts a longer value down to five
    ''' characters. CONVERT ... USING utf8 gives the joined text a single character set.
    ''' </summary>
    Private p7MovtoColaborador As String() = {"id", "CONVERT(CONCAT(LPAD(`id_colaborador`, 5, '0'), ' - ', `nome_colaborador`) USING utf8)", "data", "id_ordem", "tipo_ordem", "ordem", "subordem", "descricao_ordem", "descricao_evento", "quantidade_horas"}
    Private p8MovtoColaborador As String() = {"id", "CONVERT(CONCAT(LPAD(`id_colaborador`, 5, '0'), ' - ', `nome_colaborador`) USING utf8)", "data", "id_ordem", "tipo_ordem", "ordem", "subordem", "descricao_ordem", "descricao_evento", "quantidade_horas"}

    ''' <summary>
    ''' From here on the sets are Public, so code outside this module can read them. Some of them
    ''' are not handed over by any method in this module.
    ''' </summary>
    Public p6PerfilU As String(,) = {{"Código", "D"}, {"Descrição", "E"}}
    Public p7PerfilU As String() = {"id_permissao", "descricao"}
    Public p8PerfilU As String() = {"id_permissao", "descricao"}

    Public p6Equipe As String(,) = {{"Código", "D"}, {"Descrição", "E"}}
    Public p7Equipe As String() = {"id", "descricao"}
    Public p8Equipe As String() = {"id", "descricao"}

    Public p6OrdemMovto As String(,) = {{"Código", "D"}, {"Ordem", "E"}, {"Subordem", "E"}, {"Descrição", "E"}}
    Public p7OrdemMovto As String() = {"id_ordem", "ordem", "subordem", "descricao"}
    Public p8OrdemMovto As String() = {"id_ordem", "ordem", "subordem", "descricao"}

    Public p6Marca As String(,) = {{"Código", "D"}, {"Descrição", "E"}}
    Public p7Marca As String() = {"id", "descricao"}
    Public p8Marca As String() = {"id", "descricao"}

    Public p6Tipo_movto As String(,) = {{"Código", "D"}, {"Descrição", "E"}}
    Public p7Tipo_movto As String() = {"id", "descricao"}
    Public p8Tipo_movto As String() = {"id", "descricao"}

    ''' <summary>
    ''' The first two columns are registro and id, with sequencia third. Only id is used for
    ''' sorting, by PesquisaImob.
    ''' </summary>
    Public p6Imob As String(,) = {{"Registro", "D"}, {"Código", "D"}, {"Seq", "D"}, {"Descrição", "E"}, {"Unidade", "E"}, {"I/M", "C"}, {"Num. Patrimonial", "E"}}
    Public p7Imob As String() = {"registro", "id", "sequencia", "descricao_uar", "unidade", "forma_imobil", "num_patrimonial"}
    Public p8Imob As String() = {"registro", "id", "sequencia", "descricao_uar", "unidade", "forma_imobil", "num_patrimonial"}

    Public p6Fornec As String(,) = {{"Código", "D"}, {"Nome/Razão Social", "E"}, {"CNPJ", "E"}, {"Telefone", "E"}}
    Public p7Fornec As String() = {"id", "descricao", "cnpj", "telefone"}
    Public p8Fornec As String() = {"id", "descricao", "cnpj", "telefone"}

    Public p6Tipo_agenda As String(,) = {{"Código", "D"}, {"Descrição", "E"}}
    Public p7Tipo_agenda As String() = {"id", "descricao"}
    Public p8Tipo_agenda As String() = {"id", "descricao"}

    Public p6motivo_saida As String(,) = {{"Código", "D"}, {"Descrição", "E"}}
    Public p7motivo_saida As String() = {"id", "descricao"}
    Public p8motivo_saida As String() = {"id", "descricao"}

    Public p6Veiculo As String(,) = {{"Código", "D"}, {"Descrição", "E"}, {"Placa", "E"}, {"Marca", "E"}, {"Ano", "E"}, {"Modelo", "E"}, {"Indicativo", "E"}}
    Public p7Veiculo As String() = {"id", "descricao", "placa", "descricao_marca", "ano", "modelo", "indicativo"}
    Public p8Veiculo As String() = {"id", "descricao", "placa", "descricao_marca", "ano", "modelo", "indicativo"}

    Public p6Colaborador As String(,) = {{"Código", "D"}, {"Nome", "E"}, {"CPF", "E"}, {"RG", "E"}, {"Setor", "E"}, {"Profissão", "E"}}
    Public p7Colaborador As String() = {"id", "nome", "cpf", "rg", "descricao_setor", "profissao"}
    Public p8Colaborador As String() = {"id", "nome", "cpf", "rg", "descricao_setor", "profissao"}

    Public p6Evento As String(,) = {{"Código", "D"}, {"Descrição", "E"}, {"Cód Integração", "D"}}
    Public p7Evento As String() = {"id", "descricao", "id_integracao"}
    Public p8Evento As String() = {"id", "descricao", "id_integracao"}

    ''' <summary>
    ''' The ACOC caption lists the acoc_dt_emissao column. Cód. Orçamento lists id_orcamento_string,
    ''' which holds a string.
    ''' </summary>
    Public p6OrdemVida As String(,) = {{"Código", "D"}, {"Ordem", "E"}, {"Subordem", "E"}, {"Modelo", "C"}, {"Descrição", "E"}, {"Motivo", "E"}, {"Beneficiado", "E"}, {"ACOC", "C"}, {"Cód. Orçamento", "E"}}
    Public p7OrdemVida As String() = {"id_ordem", "cod_ordem", "sub_ordem", "modelo_ordem", "descricao", "motivo", "beneficiado", "acoc_dt_emissao", "id_orcamento_string"}
    Public p8OrdemVida As String() = {"id_ordem", "cod_ordem", "sub_ordem", "modelo_ordem", "descricao", "motivo", "beneficiado", "acoc_dt_emissao", "id_orcamento_string"}

    Public p6HHTransp As String(,) = {{"Código", "D"}, {"Ordem", "E"}, {"Subordem", "E"}, {"Descricação", "E"}}
    Public p7HHTransp As String() = {"id", "ordem", "subordem", "descricao"}
    Public p8HHTransp As String() = {"id", "ordem", "subordem", "descricao"}

    Public p6MovVeiculo As String(,) = {{"Código", "D"}, {"Ordem", "E"}, {"Subordem", "E"}, {"Descricação", "E"}, {"Tipo", "E"}, {"Cód Veículo", "D"}, {"Descrição", "E"}, {"Indicativo", "E"}, {"Placa", "E"}, {"Data", "E"}}
    Public p7MovVeiculo As String() = {"id", "ordem", "subordem", "descricao_ordem", "tipo", "id_veiculo", "descricao_veiculo", "indicativo", "placa", "data"}
    Public p8MovVeiculo As String() = {"id", "ordem", "subordem", "descricao_ordem", "tipo", "id_veiculo", "descricao_veiculo", "indicativo", "placa", "data"}

    Public p6MovHora As String(,) = {{"Código", "D"}, {"Ordem", "E"}, {"Subordem", "E"}, {"Descricação", "E"}, {"Tipo", "E"}, {"Cód Colaborador", "D"}, {"Nome", "E"}, {"Minutos", "E"}}
    Public p7MovHora As String() = {"id", "ordem", "subordem", "descricao_ordem", "tipo", "id_colaborador", "nome_colaborador", "quantidade_minuto"}
    Public p8MovHora As String() = {"id", "ordem", "subordem", "descricao_ordem", "tipo", "id_colaborador", "nome_colaborador", "quantidade_minuto"}

    Public p6Usuario As String(,) = {{"Código", "D"}, {"Nome", "E"}}
    Public p7Usuario As String() = {"id", "nome"}
    Public p8Usuario As String() = {"id", "nome"}

    Public p6Produto As String(,) = {{"Código", "D"}, {"Descrição", "E"}, {"Unidade", "C"}}
    Public p7Produto As String() = {"id", "descricao", "unidade"}
    Public p8Produto As String() = {"id", "descricao", "unidade"}

    ''' <summary>
    ''' Unlike most sets, the code column here is cod and not id.
    ''' </summary>
    Public p6OS As String(,) = {{"Código", "D"}, {"Protocolo", "E"}, {"Data", "C"}, {"Zona/Livro/Conta", "E"}, {"Solicitante", "E"}, {"Descrição", "E"}, {"P", "C"}}
    ''' <summary>
    ''' DATE_FORMAT with '%d/%m/%Y' shows data_soli as a zero-padded day/month/four-digit-year
    ''' string under the alias data. An expression with an alias cannot serve as a filter
    ''' expression, so the filter array below uses the raw column instead.
    ''' </summary>
    Public p7OS As String() = {"cod", "protocolo", "CONVERT(DATE_FORMAT(data_soli,'%d/%m/%Y') USING utf8) as data", "zlc", "nomesol", "descr_serv", "prioridade"}
    ''' <summary>
    ''' This position holds the plain data_soli column and not the formatted alias, so filtering
    ''' runs against the stored date value.
    ''' </summary>
    Public p8OS As String() = {"cod", "protocolo", "data_soli", "zlc", "nomesol", "descr_serv", "prioridade"}

    Public p6OS_lc As String(,) = {{"Protocolo", "D"}, {"Sub", "D"}, {"Cod. AC", "D"}, {"Atendimento", "E"}, {"Data", "C"}, {"Dt Agenda", "C"}, {"Consumidor", "E"}, {"UC", "E"}, {"Nome", "E"}, {"Motivo", "E"}, {"Histórico", "E"}}
    ''' <summary>
    ''' Both date columns are formatted as day/month/year text and given their own column names as
    ''' aliases. The filter array keeps the raw data and data_agendamento columns.
    ''' </summary>
    Public p7OS_lc As String() = {"id", "id_sub", "id_class_comercial", "descr_class_comercial", "CONVERT(DATE_FORMAT(data,'%d/%m/%Y') USING utf8) as data", "CONVERT(DATE_FORMAT(data_agendamento,'%d/%m/%Y') USING utf8) as data_agendamento", "id_consumidor", "id_uc", "nome", "descricao_motivo", "historico"}
    Public p8OS_lc As String() = {"id", "id_sub", "id_class_comercial", "descr_class_comercial", "data", "data_agendamento", "id_consumidor", "id_uc", "nome", "descricao_motivo", "historico", "sequencia_os"}

    ''' <summary>
    ''' Two related sets exist. Fornec uses the descricao column for the name. Fornecedor, which is
    ''' the one PesquisarFornecedor passes on, uses nome and adds address, municipio and uf.
    ''' </summary>
    Public p6Fornecedor As String(,) = {{"Código", "D"}, {"Nome/Razão Social", "E"}, {"CNPJ", "E"}, {"Endereço", "E"}, {"Cidade", "E"}, {"UF", "E"}, {"Telefone", "E"}}
    Public p7Fornecedor As String() = {"id", "nome", "cnpj", "endereco", "municipio", "uf", "telefone"}
    Public p8Fornecedor As String() = {"id", "nome", "cnpj", "endereco", "municipio", "uf", "telefone"}

    Public p6Contato As String(,) = {{"Código", "D"}, {"Nome", "E"}, {"Endereço", "E"}, {"Cidade", "E"}, {"UF", "E"}, {"Email", "E"}, {"Telefone", "E"}, {"Celular", "E"}}
    Public p7Contato As String() = {"id", "nome", "endereco", "cidade", "uf", "email", "telefone", "celular"}
    Public p8Contato As String() = {"id", "nome", "endereco", "cidade", "uf", "email", "telefone", "celular"}
    

    ''' <summary>
    ''' The schema comes from pStrBD_Veiculos rather than classPrincipal.strBD_Veiculos, so the
    ''' caller decides which database the movto_hora table is read from.
    ''' </summary>
    Public Sub PesquisarMovtoHora(ByRef pFormOrigem As Form, ByVal pMetodoOrigem As String, ByVal pStrBD_Veiculos As String, Optional ByVal pCriterioOpcional As String = "")

        ' Every call creates a separate search window, so calling twice opens two windows that do
        ' not know about each other.
        Dim frm As New DorvoLia.Frm_Pesquisa_Simples
        frm.pFrm_Owner = pFormOrigem
        frm.pstr_Method_Owner = pMetodoOrigem
        ' The table name is plain concatenation with no identifier quoting, such as
        ' name.movto_hora. PesquisaImob wraps its names in backticks instead.
        frm.pstr_Table_Name = pStrBD_Veiculos & ".movto_hora"
        ' The criterion is passed on exactly as the caller gave it. When it is left out, the empty
        ' default reaches the window.
        frm.pstr_Criterion_Optional = pCriterioOpcional
        frm.pstr_Order_By = "id"
        frm.pstr_Columns_Friends = modPesquisa.p6MovHora
        frm.pstr_Columns_Names = modPesquisa.p7MovHora
        frm.pstr_Column_Filters = modPesquisa.p8MovHora
        ' Every method here sets this flag to True before showing the window.
        frm.pbln_Result_Return = True
        ' Show with an owner is non-modal, so this Sub returns before the user picks anything. The
        ' owned window stays in front of pFormOrigem and closes along with it.
        frm.Show(pFormOrigem)

    End Sub

    ''' <summary>
    ''' Unlike most methods, this takes no schema parameter. It reads classPrincipal.strBD_Veiculos
    ''' at the moment of the call, so a change to that field affects the next search opened.
    ''' </summary>
    Public Sub PesquisarColaborador(ByRef pFormOrigem As Form, ByVal pMetodoOrigem As String, Optional ByVal pCriterioOpcional As String = "")

        Dim frm As New DorvoLia.Frm_Pesquisa_Simples
        frm.pFrm_Owner = pFormOrigem
        frm.pstr_Method_Owner = pMetodoOrigem
        frm.pstr_Table_Name = classPrincipal.strBD_Veiculos & ".colaborador"
        frm.pstr_Criterion_Optional = pCriterioOpcional
        frm.pstr_Order_By = "id"
        frm.pstr_Columns_Friends = modPesquisa.p6Colaborador
        frm.pstr_Columns_Names = modPesquisa.p7Colaborador
        frm.pstr_Column_Filters = modPesquisa.p8Colaborador
        frm.pbln_Result_Return = True
        frm.Show(pFormOrigem)

    End Sub


    ''' <summary>
    ''' The set passed here is Private to this module. Its value column is shown and filtered in the
    ''' formatted style described above.
    ''' </summary>
    Public Sub PesquisarCusto(ByRef pFormOrigem As Form, ByVal pMetodoOrigem As String, ByVal pStrBD_Veiculos As String, Optional ByVal pCriterioOpcional As String = "")

        Dim frm As New DorvoLia.Frm_Pesquisa_Simples
        frm.pFrm_Owner = pFormOrigem
        frm.pstr_Method_Owner = pMetodoOrigem
        frm.pstr_Table_Name = pStrBD_Veiculos & ".custo_outros"
        frm.pstr_Criterion_Optional = pCriterioOpcional
        frm.pstr_Order_By = "id"
        frm.pstr_Columns_Friends = modPesquisa.p6CustosOutros
        frm.pstr_Columns_Names = modPesquisa.p7CustosOutros
        frm.pstr_Column_Filters = modPesquisa.p8CustosOutros
        frm.pbln_Result_Return = True
        frm.Show(pFormOrigem)

    End Sub
    ''' <summary>
    ''' The sort order is descricao, not id, so reasons are listed alphabetically by description.
    ''' </summary>
    Public Sub PesquisarMotivoSaida(ByRef pFormOrigem As Form, ByVal pMetodoOrigem As String, ByVal pStrBD_Veiculos As String, Optional ByVal pCriterioOpcional As String = "")

        Dim frm As New DorvoLia.Frm_Pesquisa_Simples
        frm.pFrm_Owner = pFormOrigem
        frm.pstr_Method_Owner = pMetodoOrigem
        frm.pstr_Table_Name = pStrBD_Veiculos & ".motivo_saida"
        frm.pstr_Criterion_Optional = pCriterioOpcional
        frm.pstr_Order_By = "descricao"
        frm.pstr_Columns_Friends = modPesquisa.p6motivo_saida
        frm.pstr_Columns_Names = modPesquisa.p7motivo_saida
        frm.pstr_Column_Filters = modPesquisa.p8motivo_saida
        frm.pbln_Result_Return = True
        frm.Show(pFormOrigem)

    End Sub
    ''' <summary>
    ''' Lists collaborator time entries, using the schema given in pStrBD_Veiculos and the Private
    ''' set whose Colaborador column joins the code and the name.
    ''' </summary>
    Public Sub PesquisarMovtoColaborador(ByRef pFormOrigem As Form, ByVal pMetodoOrigem As String, ByVal pStrBD_Veiculos As String, Optional ByVal pCriterioOpcional As String = "")

        Dim frm As New DorvoLia.Frm_Pesquisa_Simples
        frm.pFrm_Owner = pFormOrigem
        frm.pstr_Method_Owner = pMetodoOrigem
        frm.pstr_Table_Name = pStrBD_Veiculos & ".movto_colaborador"
        frm.pstr_Criterion_Optional = pCriterioOpcional
        ' Rows are sorted by date first and then by collaborator id within the same date. The sort
        ' string is two columns separated by a comma, not one name.
        frm.pstr_Order_By = "data, id_colaborador"
        frm.pstr_Columns_Friends = modPesquisa.p6MovtoColaborador
        frm.pstr_Columns_Names = modPesquisa.p7MovtoColaborador
        frm.pstr_Column_Filters = modPesquisa.p8MovtoColaborador
        frm.pbln_Result_Return = True
        frm.Show(pFormOrigem)

    End Sub

    ''' <summary>
    ''' Reads cad_ordem from the schema given in pBdVida. It sorts by id_ordem, which is also the
    ''' first listed column of the OrdemVida set.
    ''' </summary>
    Public Sub PesquisarOrdem(ByRef pFormOrigem As Form, ByVal pMetodoOrigem As String, ByVal pBdVida As String, Optional ByVal pCriterioOpcional As String = "")

        Dim frm As New DorvoLia.Frm_Pesquisa_Simples
        frm.pFrm_Owner = pFormOrigem
        frm.pstr_Method_Owner = pMetodoOrigem
        frm.pstr_Table_Name = pBdVida & ".cad_ordem"
        frm.pstr_Criterion_Optional = pCriterioOpcional
        frm.pstr_Order_By = "id_ordem"
        frm.pstr_Columns_Friends = modPesquisa.p6OrdemVida
        frm.pstr_Columns_Names = modPesquisa.p7OrdemVida
        frm.pstr_Column_Filters = modPesquisa.p8OrdemVida
        frm.pbln_Result_Return = True
        frm.Show(pFormOrigem)

    End Sub

    ''' <summary>
    ''' Takes the schema from classPrincipal.strBD_Veiculos, as PesquisarColaborador and
    ''' PesquisarMovtoVeiculo do.
    ''' </summary>
    Public Sub PesquisarVeiculo(ByRef pFormOrigem As Form, ByVal pMetodoOrigem As String, Optional ByVal pCriterioOpcional As String = "")

        Dim frm As New DorvoLia.Frm_Pesquisa_Simples
        frm.pFrm_Owner = pFormOrigem
        frm.pstr_Method_Owner = pMetodoOrigem
        frm.pstr_Table_Name = classPrincipal.strBD_Veiculos & ".veiculo"
        frm.pstr_Criterion_Optional = pCriterioOpcional
        frm.pstr_Order_By = "id"
        frm.pstr_Columns_Friends = modPesquisa.p6Veiculo
        frm.pstr_Columns_Names = modPesquisa.p7Veiculo
        frm.pstr_Column_Filters = modPesquisa.p8Veiculo
        frm.pbln_Result_Return = True
        frm.Show(pFormOrigem)

    End Sub
    ''' <summary>
    ''' The MovVeiculo set lists ordem and subordem, the vehicle's code, description, indicativo and
    ''' placa, and the movement date, all from one movto_veiculo table.
    ''' </summary>
    Public Sub PesquisarMovtoVeiculo(ByRef pFormOrigem As Form, ByVal pMetodoOrigem As String, Optional ByVal pCriterioOpcional As String = "")

        Dim frm As New DorvoLia.Frm_Pesquisa_Simples
        frm.pFrm_Owner = pFormOrigem
        frm.pstr_Method_Owner = pMetodoOrigem
        frm.pstr_Table_Name = classPrincipal.strBD_Veiculos & ".movto_veiculo"
        frm.pstr_Criterion_Optional = pCriterioOpcional
        frm.pstr_Order_By = "id"
        frm.pstr_Columns_Friends = modPesquisa.p6MovVeiculo
        frm.pstr_Columns_Names = modPesquisa.p7MovVeiculo
        frm.pstr_Column_Filters = modPesquisa.p8MovVeiculo
        frm.pbln_Result_Return = True
        frm.Show(pFormOrigem)

    End Sub

    ''' <summary>
    ''' This is the only method that names its table without any schema.
    ''' </summary>
    Public Sub PesquisarProduto(ByRef pFormOrigem As Form, ByVal pMetodoOrigem As String, Optional ByVal pCriterioOpcional As String = "")

        Dim frm As New DorvoLia.Frm_Pesquisa_Simples
        frm.pFrm_Owner = pFormOrigem
        frm.pstr_Method_Owner = pMetodoOrigem
        ' An unqualified name is resolved in whatever database the search window's connection has
        ' selected as current.
        frm.pstr_Table_Name = "produto"
        frm.pstr_Criterion_Optional = pCriterioOpcional
        frm.pstr_Order_By = "id"
        frm.pstr_Columns_Friends = modPesquisa.p6Produto
        frm.pstr_Columns_Names = modPesquisa.p7Produto
        frm.pstr_Column_Filters = modPesquisa.p8Produto
        frm.pbln_Result_Return = True
        frm.Show(pFormOrigem)

    End Sub

    ''' <summary>
    ''' pBdAlmox names the schema, and PesquisarContato uses the same parameter for
    ''' fornecedor_contato. One value therefore serves both searches.
    ''' </summary>
    Public Sub PesquisarFornecedor(ByRef pFormOrigem As Form, ByVal pMetodoOrigem As String, ByVal pBdAlmox As String, Optional ByVal pCriterioOpcional As String = "")

        Dim frm As New DorvoLia.Frm_Pesquisa_Simples
        frm.pFrm_Owner = pFormOrigem
        frm.pstr_Method_Owner = pMetodoOrigem
        frm.pstr_Table_Name = pBdAlmox & ".fornecedor"
        frm.pstr_Criterion_Optional = pCriterioOpcional
        frm.pstr_Order_By = "id"
        frm.pstr_Columns_Friends = modPesquisa.p6Fornecedor
        frm.pstr_Columns_Names = modPesquisa.p7Fornecedor
        frm.pstr_Column_Filters = modPesquisa.p8Fornecedor
        frm.pbln_Result_Return = True
        frm.Show(pFormOrigem)

    End Sub
    ''' <summary>
    ''' The contact set has separate telefone and celular columns, plus an email column.
    ''' </summary>
    Public Sub PesquisarContato(ByRef pFormOrigem As Form, ByVal pMetodoOrigem As String, ByVal pBdAlmox As String, Optional ByVal pCriterioOpcional As String = "")

        Dim frm As New DorvoLia.Frm_Pesquisa_Simples
        frm.pFrm_Owner = pFormOrigem
        frm.pstr_Method_Owner = pMetodoOrigem
        frm.pstr_Table_Name = pBdAlmox & ".fornecedor_contato"
        frm.pstr_Criterion_Optional = pCriterioOpcional
        frm.pstr_Order_By = "id"
        frm.pstr_Columns_Friends = modPesquisa.p6Contato
        frm.pstr_Columns_Names = modPesquisa.p7Contato
        frm.pstr_Column_Filters = modPesquisa.p8Contato
        frm.pbln_Result_Return = True
        frm.Show(pFormOrigem)

    End Sub

    ''' <summary>
    ''' The schema is not a parameter here; it is looked up from configuration on each call.
    ''' </summary>
    Public Sub PesquisaImob(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, Optional ByVal pCriterioOpcional As String = "")

        Dim frm As New DorvoLia.Frm_Pesquisa_Simples
        frm.pFrm_Owner = pFormOrigem
        frm.pstr_Method_Owner = pMetodoOrigem
        ' The schema name is read from the bd.integracao.imob configuration key every time the
        ' method runs. Schema and table are each wrapped in MySQL backticks, giving
        ' `schema`.`imob`, so the name is quoted as an identifier.
        frm.pstr_Table_Name = "`" & classPrincipal.GetConfig("bd.integracao.imob", Nothing, "", "") & "`.`imob`"
        frm.pstr_Criterion_Optional = pCriterioOpcional
        ' The sort column is backtick-quoted too, matching the quoted table name above.
        frm.pstr_Order_By = "`id`"
        frm.pstr_Columns_Friends = modPesquisa.p6Imob
        frm.pstr_Columns_Names = modPesquisa.p7Imob
        frm.pstr_Column_Filters = modPesquisa.p8Imob
        frm.pbln_Result_Return = True
        frm.Show(pFormOrigem)

    End Sub

End Module
