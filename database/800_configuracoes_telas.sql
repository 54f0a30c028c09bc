-- The settings (GetConfig keys, and the rows that given SQL joins by `nome`) that the screens and routines of 006,
-- 003 and 011 read and no other file of database/ holds, grouped by what reads them, each at the plainest value
-- its callers work with: the tipo their conversion takes ('Boolean' where they test it with If/Not/CBool), for a
-- flag the value under which the ordinary path runs, folders under /tmp/dalmera that scripts/start-desktop.sh
-- makes, dates and months in the billing month of the seed (mes.ano.faturamento 11/2026, invoices of 12/2026).
-- Re-runnable: INSERT IGNORE keeps the rows that other files or the program wrote.
USE `fatf_pritavex`;

INSERT IGNORE INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`, `acesso`) VALUES
-- The menu and the start (frmPrincipal: the billing of the seeded month has begun, its readings are loaded;
-- frmSelecionarRegional; the version checks of moduleGlobal; the certificate check at login with PIX on, the
-- expiry of stubs/BancoStandIn/cliente-teste.pfx).
  ('iniciou.faturamento', 'Boolean', 'True', 'False', 'Faturamento do mês iniciado.', 1),
  ('faturamento.instantaneo.ativo', 'Boolean', 'False', 'False', 'Faturamento instantâneo (envio de rotas pelo frmEnviarRotasAPP).', 1),
  ('processamento.fatura', 'String', '', '', 'Processamento de Faturas', 1),
  ('banco.faturamento', 'String', 'fatf_pritavex', 'fatf_pritavex', 'Banco de dados do faturamento (esquema das colunas).', 1),
  ('integracao.bd.almox', 'String', 'almox_pritavex', 'almox_pritavex', 'Banco de dados do almoxarifado.', 1),
  ('integracao.bd.arquivamento_eletronico', 'String', 'arquivamento_pritavex', 'arquivamento_pritavex', 'Banco de dados do arquivamento eletrônico.', 1),
  ('integracao.bd.imob', 'String', 'imob_pritavex', 'imob_pritavex', 'Banco de dados do imobilizado.', 1),
  ('data.vencimento.certificadodigital.empresa', 'String', '11/12/2036', '11/12/2036', 'Vencimento do certificado digital da empresa.', 1),
  ('sistema.versaoExecutavel', 'String', '0.0.0.0', '0', 'Versão do Executável', 1),
  ('sistema.versaoBancoDados', 'Número Inteiro', '0', '0', 'Última atualização do banco de dados', 1),
  ('sistema.versaoBancoDados.View', 'Número Inteiro', '0', '0', 'Última atualização do banco de dados', 1),
-- The company's data on invoices, files and the ANEEL files (frmImpFaturas, classAPIGerarFaturas, moduleGlobal.BuscaNomes,
-- frmEnviarNis, frmEmissaoTseeDmr_v2, frmIndicadorContinuidade: the ANEEL sigla becomes the company's sigla).
  ('empresa.cep', 'String', '13000-000', '13000-000', 'CEP da empresa.', 1),
  ('empresa.fax', 'String', '', '', 'Fax da empresa.', 1),
  ('EMPRESA_ENDERECO', 'String', 'RUA PRINCIPAL, 100 - CENTRO', '', 'Endereço da empresa.', 1),
  ('EMPRESA_FONE', 'String', '2133334444', '', 'Telefone da empresa.', 1),
  ('EMPRESA_SITE', 'String', 'www.pritavex.example', '', 'Site da empresa.', 1),
  ('empresa.cod.decfec', 'String', '001', '001', 'Código da empresa no DEC/FEC.', 1),
  ('aneel.codigo_distribuidora', 'String', '0001', '0001', 'Código da distribuidora na ANEEL.', 1),
  ('aneel.sigla_distribuidora', 'String', 'PRITAVEX', 'PRITAVEX', 'Sigla da distribuidora na ANEEL.', 1),
-- The registers (frmCadastroContasContabilizacao and the other account masks: digits and '.', which the screens
-- count and turn from ',' back to '.'; frmCadastroConsumidor: "C" lets the user create and save; the lists of
-- moduleGlobal.PreencherCombos, as the code writes them when empty, with the seeded unit's due day 10).
  ('conta.Mascara', 'String', '0.0.0.00.000', '0.0.0.00.000', 'Máscara das contas contábeis.', 1),
  ('cep.mascara', 'String', '00000-000', '00000-000', 'Máscara do CEP.', 1),
  ('modo.alteracao.cad.consumidor', 'String', 'C', 'C', 'Modo de alteração do cadastro de consumidores (C = completo).', 1),
  ('tipo.situacao', 'String', 'Ligado;Desligado;Inativado;Cortado;Não Ligado;', 'Ligado;Desligado;Inativado;Cortado;Não Ligado;', 'Situação da unidade consumidora(Ligado,Desligado,Inativo,Cortado)', 1),
  ('datas.vencimento', 'String', '7;10;12;14;20;25;30;', '7;12;14;20;25;30;', 'Dias de vencimento.', 1),
  ('tensao.fornec', 'String', '127;220;380;11.400;12.600;13.200;13.800;34.500;69.000;88.000;138.000;', '127;220;380;11.400;12.600;13.200;13.800;34.500;69.000;88.000;138.000;', 'Tensões de fornecimento.', 1),
  ('divisao.residencial', 'String', '30;50;100;150;160;200;300;400;500;1000;999999;', '30;50;100;150;160;200;300;400;500;1000;999999;', 'Limites de consumo residencial para montagem listagem do faturamento', 1),
  ('divisao.baixarenda', 'String', '30;80;100;160;999999;', '30;80;100;160;999999;', 'Limites de consumo residencial baixa renda para montagem listagem do faturamento', 1),
-- The readings (Caderno de Leitura frmLeituraManual: no cut units shown, no confirmation outside the average;
-- Enviar Rota frmEnviarRotaParaLeituraAPP: the app's reading date is kept).
  ('caderno.leitura.cortado', 'String', 'N', 'N', 'Mostra as unidades cortadas no caderno de leitura (S/N).', 1),
  ('leitura.confirma.foramedia', 'String', 'N', 'N', 'Confirma leituras fora da média (S/N).', 1),
  ('atualiza.data.leitura.aplicativo', 'String', 'S', 'S', 'Grava a data da leitura do aplicativo (S/N).', 1),
-- The group B calculation (classAPIAnalizeProcessamentoFaturas: the values the code writes when the row is empty;
-- moduleGlobal.TarifaProporcional: no D+1 in the flag periods, the São Paulo discount date past, so the plain average applies).
  ('calcula.pis.cofins', 'String', 'N', 'N', 'Calcula Pis Cofins Com ICMS', 1),
  ('calcula.pis.cofins.nao.socio', 'String', 'N', 'N', 'Calcula Pis Cofins Não Associado', 1),
  ('baixa.renda.insento.cip', 'String', 'S', 'S', 'Insenta iluminação pública baixa renda (S/N).', 1),
  ('calcula.codigo.regra.especial', 'String', 'N', 'N', 'Calculo de regras especiais para itens dos diversos (S/N).', 1),
  ('calcula.ressarcimento.decfec', 'String', 'N', 'N', 'Calcular ressarcimento de indicadores de continuidade.', 1),
  ('BANDEIRA.PROPORCIONAL.D+1', 'Boolean', 'False', 'False', 'Bandeira proporcional a partir do dia seguinte à leitura.', 1),
  ('desconto.sp.data', 'String', '01/11/2026', '01/11/2026', 'Data da tarifa nova do desconto de São Paulo.', 1),
  ('desconto.sp.antigo', 'Número Inteiro', '0', '0', 'Percentual antigo do desconto de São Paulo.', 1),
  ('desconto.sp.novo', 'Número Inteiro', '0', '0', 'Percentual novo do desconto de São Paulo.', 1),
-- Fatura Avulsa (frmFaturaAvulsa).
  ('agrupar.icms', 'String', 'N', 'N', 'Agrupa o ICMS nos itens da fatura avulsa (S/N).', 1),
  ('calcular.baixarenda', 'String', 'S', 'S', 'Calcular Baixa Renda (S/N).', 1),
  ('percentual.retencao.consumo', 'Número Real', '0', '0', 'Percentual de retenção sobre o consumo.', 1),
  ('ultimo.nrnsu', 'Número Inteiro', '0', '0', 'Último NSU.', 1),
-- Group A (Grupo A Cálculo frmFaturamentoGrupoA: the bank of the seeded invoices, Sicoob 756; frmFatGrupoA:
-- the values the code writes when the row is empty).
  ('aliq.icms.st.padrao', 'Número Real', '0', '0', 'Alíquota padrão do ICMS ST.', 1),
  ('calcular.cip.pela.tarifa.consumo', 'Boolean', 'False', 'False', 'Calcula a iluminação pública pela tarifa de consumo.', 1),
  ('id.banco.padrao.boleto', 'Número Inteiro', '756', '756', 'Banco padrão dos boletos (ban_id).', 1),
  ('grupoa.percentual.kw.ultra.p', 'String', '10', '10', 'Percentual de Demanda Ultrapassagem na ponta', 1),
  ('grupoa.percentual.kw.ultra.fp', 'String', '10', '10', 'Percentual de Demanda Ultrapassagem fora da ponta', 1),
  ('grupoa.percentual.kw_ultra.p', 'String', '5', '5', 'Percentual de Demanda Ultrapassagem na ponta', 1),
  ('grupoa.percentual.kw.ultrap', 'String', '10', '10', 'Percentual de Demanda Ultrapassagem', 1),
  ('resolucao.414.art.93', 'String', 'N', 'N', 'Aplicar a regra da resolução 414 artigo 93.', 1),
  ('resolucao.414.art.104', 'String', 'N', 'N', 'Aplicar a regra da resolução 414 artigo 104.', 1),
-- Fines, interest and monetary correction on late invoices (ModuloGlobal.MultaJuros, frmFaturamentoGrupoA, ModuloGlobal.Buscas):
-- 2 % fine, 12 % a year.
  ('multa', 'Número Real', '2', '2', 'Percentual de multa.', 1),
  ('percentual.juros', 'Número Real', '12', '12', 'Percentual de juros ao ano.', 1),
  ('indice.correcao.monetaria', 'String', 'IPCA', 'IPCA', 'Indice a ser usado no calculo de Correção Monetária (IPCA/IGP-M/INPC)', 1),
-- Bank slips and bar codes (classAPIGerarFaturas, ModuloGlobal.CodBarras, ModuloGlobal.CodBarrasBancos, moduleGlobal.TarifaProporcional, FrmEnviarBcos,
-- frmEnviaBcosCanceladas, frmArquivoDevec): the slip of the seeded bank, Sicoob 756 (its row in bancos and its
-- settings in 100_bancos.sql), not the utility's bar code; the Itaú and Caixa (SIGCB) counterparts.
  ('codigo.barras.consumo', 'Boolean', 'False', 'False', 'Código de barras de consumo (FEBRABAN) em vez do boleto.', 1),
  ('empresa.codbarra.febraban', 'String', '0001', '0001', 'Código FEBRABAN da empresa no código de barras.', 1),
  ('numero.banco.faturas.boleto', 'String', '756', '756', 'Número do banco dos boletos.', 1),
  ('nome.banco.faturas.boleto', 'String', 'SICOOB', 'SICOOB', 'Nome do banco dos boletos.', 1),
  ('aceite.banco.faturas.boleto', 'String', 'N', 'N', 'Aceite do boleto.', 1),
  ('agencia.codbeneficiario.banco.faturas.boleto', 'String', '3069/123456', '3069/123456', 'Agência/código do beneficiário.', 1),
  ('carteira.banco.faturas.boleto', 'String', '1', '1', 'Carteira do boleto.', 1),
  ('especie.banco.faturas.boleto', 'String', 'DM', 'DM', 'Espécie do documento.', 1),
  ('especies.banco.faturas.boleto', 'String', 'R$', 'R$', 'Espécie da moeda.', 1),
  ('imagem.banco.faturas.boleto', 'String', '', '', 'Imagem do banco no boleto.', 1),
  ('nosso.numero.banco.faturas.boleto', 'String', '1', '1', 'Próximo nosso número.', 1),
  ('nosso.numero.banco.faturas.boleto.sicoob', 'String', '1', '1', 'Próximo nosso número (Sicoob).', 1),
  ('numero.cooperativa.banco.sicoob', 'String', '3069', '3069', 'Cooperativa Sicoob.', 1),
  ('numero.cliente.banco.sicoob', 'String', '123456', '123456', 'Cliente Sicoob.', 1),
  ('numero.conta.corrente.sicoob', 'String', '98765-4', '98765-4', 'Conta corrente Sicoob.', 1),
  ('agencia.codbeneficiario.banco.faturas.boleto.itau', 'String', '1234/56789-0', '1234/56789-0', 'Agência/código do beneficiário (Itaú).', 1),
  ('numero.conta.corrente.itau', 'String', '56789-0', '56789-0', 'Conta corrente Itaú.', 1),
  ('numero.cliente.banco.itau', 'String', '56789-0', '56789-0', 'Cliente Itaú.', 1),
  ('nosso.numero.banco.faturas.boleto.itau', 'String', '1', '1', 'Próximo nosso número (Itaú).', 1),
  ('numero.cliente.banco.sigcb', 'String', '112233-4', '112233-4', 'Cliente Caixa (SIGCB).', 1),
  ('nosso.numero.banco.faturas.boleto.sigcb', 'String', '1', '1', 'Próximo nosso número (Caixa SIGCB).', 1),
  ('dir.geracao.banco', 'String', '/tmp/dalmera/banco/', '/tmp/dalmera/banco/', 'Pasta dos arquivos de remessa aos bancos.', 1),
  ('filtra.bancos', 'String', 'S', 'S', 'Filtra as faturas pelo banco escolhido (S/N).', 1),
-- PIX (classAPIGerarFaturas, frmEnviarBcosPix, clsImpressaoFaturas_v2): the Sicoob key of 100_bancos.sql, no PIX on
-- invoices of automatic debit, PIX not required on every invoice (PIX.ATIVO is off); the logo in the QR code, a
-- third of its 200 pixels at most.
  ('pix.chave', 'String', '12345678000190', '12345678000190', 'Chave PIX da empresa.', 1),
  ('pix.nome.empresa', 'String', 'PRITAVEX ENERGIA', 'PRITAVEX ENERGIA', 'Nome da empresa no PIX.', 1),
  ('pix.cidade.empresa', 'String', 'PRITAVEX', 'PRITAVEX', 'Cidade da empresa no PIX.', 1),
  ('validade.qrcode.pix.sicoob', 'Número Inteiro', '60', '60', 'Validade do QR code PIX (Sicoob).', 1),
  ('CAMINHO.PIX.NAO.GERADO', 'String', '/tmp/dalmera/pix/', '/tmp/dalmera/pix/', 'Pasta da listagem de PIX não gerados.', 1),
  ('gerar.debitoautomatico.pix', 'String', 'N', 'N', 'Gera PIX para faturas em débito automático (S/N).', 1),
  ('pix.obrigatorio.todas.faturas', 'String', 'N', 'N', 'PIX obrigatório em todas as faturas (S/N).', 1),
  ('CAMINHO.LOGOMARCA.EMPRESA', 'String', '/tmp/dalmera/logomarca/', '/tmp/dalmera/logomarca/', 'Pasta da logomarca do QR code PIX.', 1),
  ('resize.image.pix.width', 'Número Inteiro', '40', '40', 'Largura da logomarca no QR code PIX.', 1),
  ('resize.image.pix.height', 'Número Inteiro', '40', '40', 'Altura da logomarca no QR code PIX.', 1),
-- The invoice print, its PDF and the NF3e messages (clsImpressaoFaturas_v2, classAPIGerarFaturas, frmExportaNF3E,
-- frmEnvioFaturaEmail_v2); @@@@ is the year that the print puts in the annual discharge message.
  ('fatura.mensagem', 'String', '', '', 'Mensagem padrão da fatura.', 1),
  ('fatura.mensagem.gd', 'String', '', '', 'Mensagem da fatura de geração distribuída.', 1),
  ('fatura.mensagem.quit.deb', 'String', 'Declaramos quitados os débitos de energia elétrica do ano de @@@@.', '', 'Mensagem de quitação anual de débitos.', 1),
  ('fatura.mensagem.ordem.judicial', 'String', '', '', 'Mensagem de ordem judicial na fatura.', 1),
  ('imprime.indicadores.fatura', 'String', '1', '1', 'Imprime os indicadores de continuidade na fatura (1/0).', 1),
  ('caminho.pdf.fatura.individual', 'String', '/tmp/dalmera/faturas/', '/tmp/dalmera/faturas/', 'Pasta dos PDF das faturas individuais.', 1),
-- E-mail (Finalizar Rota frmFinalizarRota: the smtp of the .config, the sink, without the authentication branch that
-- turns SSL on; frmEnvioFaturaEmail_v2: the grouping of the invoices sent by e-mail, its row in agrupa below;
-- the SMTP authentication of 910_email.sql needs no token).
  ('email.assunto', 'String', 'Fatura de energia elétrica - ', 'Fatura de energia elétrica - ', 'Assunto do e-mail da fatura.', 1),
  ('email.corpo.email', 'String', 'Segue em anexo a sua fatura de energia elétrica referente a ', '', 'Corpo do e-mail da fatura.', 1),
  ('email.corpo.email.complementar', 'String', 'Atenciosamente, PRITAVEX ENERGIA', '', 'Texto complementar do e-mail da fatura.', 1),
  ('email.autenticacao', 'String', 'N', 'N', 'Autenticação no servidor SMTP (S/N).', 1),
  ('email.anexo', 'String', '/tmp/dalmera/email/', '/tmp/dalmera/email/', 'Pasta dos anexos do e-mail.', 1),
  ('email.Token', 'String', '', '', 'Token de autentificação e-mail MFA', 1),
  ('caminho.pdf.email', 'String', '/tmp/dalmera/email/', '/tmp/dalmera/email/', 'Pasta dos PDF enviados por e-mail.', 1),
  ('id_agrupamento_email', 'Número Inteiro', '1', '1', 'Agrupamento das faturas enviadas por e-mail.', 1),
  ('finalizar.microgeracao.rota', 'Boolean', 'False', 'False', 'Bloqueia a opção de microgeração ao finalizar rota.', 1),
-- Finalizar Mês (frmFinalizarMes): units without a reading stop the close, no NF3e lock, the fiscal numbers go on.
  ('finalizar.mes.pulando.validacao', 'Boolean', 'False', 'False', 'Finaliza o mês ignorando unidades sem leitura.', 1),
  ('nf3e.trava', 'Número Inteiro', '0', '0', 'Trava o fechamento do mês sem NF3e (1/0).', 1),
  ('reiniciar.nr.fiscal', 'String', 'N', 'N', 'Reinicia o número fiscal ao finalizar o mês (S/N).', 1),
-- Collection (frmRecArq, frmRecMan, ModuloGlobal.MensagensFatura): write-offs by unit and invoice, no term after the due date,
-- the last day closed the end of the billing month, no manual reprint dialog.
  ('baixapornumnf', 'String', 'N', 'N', 'Baixa só pelo número da fatura (S/N).', 1),
  ('mes.inicio.fatwin', 'String', '11/2026', '11/2026', 'Mês de início do faturamento neste sistema.', 1),
  ('decurso.prazo', 'String', 'N', 'N', 'Não receber após o decurso de prazo (S/N).', 1),
  ('decurso.prazo.dias', 'String', '0', '0', 'Dias do decurso de prazo.', 1),
  ('data.fechamento.diario', 'String', '30/11/2026', '', 'Último dia fechado pela contabilidade.', 1),
  ('REIMPRESSAO.MANUAL', 'String', 'NAO', 'NAO', 'Reimpressão manual das baixas (SIM/NAO).', 1),
-- Reaviso (frmReaviso, frmConfirmaEntrega): days before the cut, normal and low-income units.
  ('reaviso.tolerancia.dias', 'Número Inteiro', '0', '0', 'Tolerância em dias do reaviso.', 1),
  ('reaviso.prazo.normal.dias', 'Número Inteiro', '15', '15', 'Prazo do reaviso em dias.', 1),
  ('reaviso.prazo.tsee.dias', 'Número Inteiro', '30', '30', 'Prazo do reaviso em dias (baixa renda).', 1),
-- Low income, NIS and the ANEEL files (frmEmissaoBaixaRenda(VI), frmEnviarNis, frmRelPeePeriodo,
-- frmEmissaoRessInd*, frmRelInadimplencia, frmEmissaoTseeDmr_v2: 0 turns the coordinate check off).
  ('caminho.xml', 'String', '/tmp/dalmera/xml/', '/tmp/dalmera/xml/', 'Pasta dos arquivos XML.', 1),
  ('caminho.xml.tiq', 'String', '/tmp/dalmera/xml/', '/tmp/dalmera/xml/', 'Pasta dos arquivos XML.', 1),
  ('CAMINHO_XML_TIQ', 'String', '/tmp/dalmera/xml/', '/tmp/dalmera/xml/', 'Pasta dos arquivos XML.', 1),
  ('caminho.nis', 'String', '/tmp/dalmera/nis/', '/tmp/dalmera/nis/', 'Caminho para gerar o arquivo NIS', 1),
  ('limite.residencial.xml', 'Número Inteiro', '140', '140', 'Limite regional do consumo residencial (entre 101 e 220 kWh).', 1),
  ('data.nova.bxrenda', 'String', '01/11/2026', '01/11/2026', 'Data de corte do novo NIS.', 1),
  ('datanovobxrenda', 'String', '01/11/2026', '01/11/2026', 'Data de corte do novo NIS.', 1),
  ('latitude.padrao', 'Número Real', '0', '0', 'Latitude padrão das unidades.', 1),
  ('longitude.padrao', 'Número Real', '0', '0', 'Longitude padrão das unidades.', 1),
-- Reports and files (frmRelGtf, frmRelEFechamento(Vw), frmRelSampNovo, frmRelDuplicidadePagto, FrmPDD and
-- frmRelNovoPDD: days per class in their order, frmRelConsumVencto, frmSortConsum, frmEnvioGrafica,
-- frmExportaRelatorios, frmBackup; the dry period from May, as ANEEL counts it, for frmIndicadorContinuidade,
-- frmRelMediaTusd and frmCadCobDevGrupoA).
  ('mes.ini.periodo.seco', 'Número Inteiro', '5', '5', 'Mês inicial do período seco.', 1),
  ('divisao.baixarenda.gtf', 'String', '30;100;220;999999;', '30;100;220;999999;', 'Faixas de baixa renda do GTF.', 1),
  ('divisao.residencialnormal.gtf', 'String', '30;100;200;300;400;500;1000;999999;', '30;100;200;300;400;500;1000;999999;', 'Faixas residenciais do GTF.', 1),
  ('dir.config', 'String', '/tmp/dalmera/relatorios/', '/tmp/dalmera/relatorios/', 'Pasta dos arquivos do GTF.', 1),
  ('divisao.baixa.renda', 'String', '30;80;100;160;999999;', '30;80;100;160;999999;', 'Faixas de baixa renda da estatística.', 1),
  ('possue.sistema.socios', 'String', '0', '0', 'Possuem sistema de sócios. 0 = Não, 1 = Sim.', 1),
  ('dir.geracao.samp', 'String', '/tmp/dalmera/relatorios/', '/tmp/dalmera/relatorios/', 'Pasta dos arquivos do SAMP.', 1),
  ('percentual_perdas_tec_samp', 'String', '0', '0', 'Percentual de perdas técnicas do SAMP.', 1),
  ('dir.duplicidade.pagamento', 'String', '/tmp/dalmera/relatorios/', '/tmp/dalmera/relatorios/', 'Pasta do relatório de duplicidade de pagamento.', 1),
  ('pdd.limites', 'String', '090;360;180;090;360;360;360;360;090', '090;360;180;090;360;360;360;360;090', 'Dias de atraso da PDD por classe.', 1),
  ('data.vencimento', 'String', '7;10;12;14;20;25;30;', '7;12;14;20;25;30;', 'Dias de vencimento.', 1),
  ('dir.sorteio', 'String', '/tmp/dalmera/relatorios', '/tmp/dalmera/relatorios', 'Diretório para guardar os arquivos da tela de Sorteio das Unidades Consumidora', 1),
  ('dir.grafica', 'String', '/tmp/dalmera/grafica/', '/tmp/dalmera/grafica/', 'Diretório para guardar os arquivos para envio para grafica.', 1),
  ('data.corte.fatura.concorrente', 'String', '30/11/2026', '30/11/2026', 'Data de corte das faturas concorrentes.', 1),
  ('dir.backup', 'String', '/tmp/dalmera/backup/', '/tmp/dalmera/backup/', 'Diretório para guardar os backups realizados antes do fechamento mensal', 1),
-- Exportar Contabilidade (frmExportaContabilidade): the batches of the billing system.
  ('modo.Sistema', 'String', 'FATF', 'FATF', 'Sistema que exporta à contabilidade (FATF/COMPRAS).', 1),
-- Importar MelreLia (clsImportadorMelreLia: units without a bank are shown, not given the default bank;
-- frmImportaMelreLia).
  ('importador.faturamento.atualiza.banco.padrao.automatico', 'Boolean', 'False', 'False', 'Atribui o banco padrão às unidades sem banco na importação.', 1),
  ('tratamento.uc', 'String', 'N', 'N', 'Tratamento das unidades na importação.', 1);

-- The grouping that id_agrupamento_email names.
INSERT IGNORE INTO `agrupa` (`codigo`, `descricao`) VALUES (1, 'ENVIO POR E-MAIL');

-- The accounting database's settings (frmExportaContabilidade.VerificaPeriodo reads `integracao.bd.contab`.
-- `configuracoes`): the open period yyyyMM, the billing month.
USE `ctb_pritavex`;
CREATE TABLE IF NOT EXISTS `configuracoes` LIKE `fatf_pritavex`.`configuracoes`;
INSERT IGNORE INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`, `acesso`) VALUES
  ('ano_mes', 'Número Inteiro', '202611', '202611', 'Período em aberto na contabilidade.', 1);

-- The Link Center database's settings (table_lc; clsImportadorMelreLia reads the default bank of its units): the
-- seeded bank, Sicoob 756.
USE `solvilio_pritavex`;
CREATE TABLE IF NOT EXISTS `configuracoes` LIKE `fatf_pritavex`.`configuracoes`;
INSERT IGNORE INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`, `acesso`) VALUES
  ('consumidor.bancopadrao', 'String', '756', '756', 'Banco padrão dos consumidores.', 1);
