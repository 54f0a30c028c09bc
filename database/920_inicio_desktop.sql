-- The rows that the start of 006 (scripts/start-desktop.sh: frmLogin, frmPrincipal, frmSelecionarRegional, the
-- menu) needs, all pointing at this machine: the company PRITAVEX (database fatf_pritavex) and its connection
-- rows, the users `operador` (password `operador`) with its menu permissions and `suporte` (password `suporte`),
-- to whom frmPrincipal gives the whole menu, and the configuration keys read on the way in.
-- The tables are the data layer's (database/4xx-6xx); the two that none defined when this was written
-- (temp_fatura_nf3e_a/b) are created here IF NOT EXISTS, in their plainest form, so that a data-layer file
-- that defines them wins.

-- ---------------------------------------------------------------------------------------------------------
-- Login database: the user and its company (the system `fatf_` is database/552_cadastros_ns.sql's).
USE `selteza`;

-- Tables of database/601_usuario.sql. The passwords `operador` and `suporte` through Crypt (each character's code
-- plus 128); IDs from 1 to 998, which frmSelecionarRegional checks against usuario_empresa; operador has menu
-- profile 1, suporte none (frmPrincipal gives the logins admin and suporte the whole menu) and is administrator.
REPLACE INTO `usuario` (`id`, `login`, `senha`, `nome`, `administrador`, `perfil_menu`) VALUES
  (900, 'operador', 'ïðåòáäïò', 'Operador de Faturamento', 0, 1),
  (901, 'suporte',  'óõðïòôå',  'Suporte',                 1, NULL);

REPLACE INTO `usuario_empresa` (`id_usuario`, `empresa`, `id_sistema`, `id_permissao`) VALUES
  (900, 'pritavex', 1, 1), (901, 'pritavex', 1, 1);

-- The company's connection rows (table of database/402_selteza_ac.sql): one per system, on this machine. The
-- billing database's name is upper case, as frmCadastroUsuarios compares it (the server ignores the case).
DELETE FROM `configuracao_empresa_sistema` WHERE `sigla_empresa` = 'PRITAVEX';
INSERT INTO `configuracao_empresa_sistema` (`sigla_empresa`, `sigla_sistema`, `server`, `port`, `user`, `password`, `table`) VALUES
  ('PRITAVEX', 'SELTEZA',     '127.0.0.1', '3306', 'dalmera', 'dalmera', 'selteza'),
  ('PRITAVEX', 'LINK_CENTER', '127.0.0.1', '3306', 'dalmera', 'dalmera', 'solvilio_pritavex'),
  ('PRITAVEX', 'CTB',         '127.0.0.1', '3306', 'dalmera', 'dalmera', 'ctb'),
  ('PRITAVEX', 'CTB_EMPRESA', '127.0.0.1', '3306', 'dalmera', 'dalmera', 'ctb_pritavex'),
  ('PRITAVEX', 'DORVOLIA',    '127.0.0.1', '3306', 'dalmera', 'dalmera', 'dorvolia'),
  ('PRITAVEX', 'FAT',         '127.0.0.1', '3306', 'dalmera', 'dalmera', 'FATF_PRITAVEX');

-- ---------------------------------------------------------------------------------------------------------
-- The company's billing database.
USE `fatf_pritavex`;

-- The company's row (database/501_empresa.sql) gets its logo, which frmSelecionarRegional loads: a blank 8x8 PNG.
UPDATE `empresa` SET `logotipo` = X'89504E470D0A1A0A0000000D49484452000000080000000808020000004B6D29DC0000000F4944415478DA63F88F03300C2D0900BA1EBF4189E8B6BB0000000049454E44AE426082'
  WHERE `codigo` = 1;

-- Menu profile 1 of system 1 (frmPrincipal.configMenus): each menu item, its name in upper case, enabled or not.
REPLACE INTO `permissao_menu` (`id_permissao`, `descricao`) VALUES (1, 'Faturamento');
DELETE FROM `permissao_menu_det` WHERE `id_permissao` = 1 AND `id_sistema` = 1;
REPLACE INTO `permissao_menu_det` (`id_detalhe`, `id_permissao`, `id_sistema`, `parent_id`, `name`, `text`, `habilitado`) VALUES
  (1, 1, 1, 0, 'MNUCADASTROS',                      'Cadastros',              1),
  (2, 1, 1, 1, 'MNUCADASTROS_UNIDADESCONSUMIDORAS', 'Unidades Consumidoras',  1),
  (3, 1, 1, 1, 'MNUCADASTROS_ENDERECOS',            'Endereços',              1),
  (4, 1, 1, 3, 'MNUCADASTROS_ENDERECOS_BAIRROS',    'Bairros',                0),
  (5, 1, 1, 0, 'MNULEITURASFATURAMENTO',            'Leituras e Faturamento', 1),
  (6, 1, 1, 0, 'TSMIARRECADACAO',                   'Arrecadação',            1),
  (7, 1, 1, 0, 'MNURELATORIO',                      'Relatórios',             0),
  (8, 1, 1, 0, 'MNUFERRAMENTAS',                    'Ferramentas',            0);

-- VerificarNF3eNaoGeradas (frmPrincipal_Load): the NF3e sent of group A and B invoices.
CREATE TABLE IF NOT EXISTS `temp_fatura_nf3e_a` (
  `numnf`       INT        NOT NULL,
  `anomes_fat`  VARCHAR(6) NOT NULL,
  `enviadonf3e` TINYINT(1) NULL,
  PRIMARY KEY (`numnf`, `anomes_fat`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE IF NOT EXISTS `temp_fatura_nf3e_b` LIKE `temp_fatura_nf3e_a`;

-- The configuration keys read on the way in (frmSelecionarRegional, frmPrincipal_Load, CarregaDadosVariavel,
-- the update check, the certificate and service checks, VerificarNF3eNaoGeradas).
REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`, `acesso`) VALUES
  ('empresa.sigla',                   'String',         'PRITAVEX',                  'PRITAVEX', 'Sigla da empresa.', 1),
  ('codigo.empresa',                  'Número Inteiro', '1',                         '1',        'Código da empresa.', 1),
  ('empresa.nome',                    'String',         'PRITAVEX ENERGIA', '', 'Nome da empresa.', 1),
  ('empresa.0800',                    'String',         '08000000000',               '',         'Telefone 0800.', 1),
  ('empresa.email',                   'String',         'atendimento@pritavex.example', '',      'E-mail da empresa.', 1),
  ('empresa.municipio',               'String',         'PRITAVEX',                  '',         'Município da empresa.', 1),
  ('empresa.uf',                      'String',         'SP',                        '',         'UF da empresa.', 1),
  ('empresa.cnpj',                    'String',         '00000000000100',            '',         'CNPJ da empresa (só os dígitos: nomes de arquivos DEVEC e SEF, NF3e).', 1),
  ('empresa.cod.res89',               'String',         '',                          '',         'Código da empresa (Res. 89).', 1),
  ('empresa.devduplpgto.automatico',  'String',         'N',                         'N',        'Devolução automática de pagamento em duplicidade.', 1),
  ('reaviso.na.fatura',               'String',         'N',                         'N',        'Reaviso impresso na fatura.', 1),
  ('database.esquema',                'String',         'information_schema',        'information_schema', 'Esquema do banco de dados.', 1),
  ('database.esquema.colunas',        'String',         'COLUMNS',                   'COLUMNS',  'Tabela de colunas do esquema.', 1),
  ('database.esquema.view',           'String',         'VIEWS',                     'VIEWS',    'Tabela de visões do esquema.', 1),
  ('banco.cep.selteza',               'String',         'dorvolia',                  'dorvolia', 'Banco de dados de CEP.', 1),
  ('processa.desligado',              'String',         'N',                         'N',        'Processa unidades desligadas.', 1),
  ('empresa.modelo2',                 'String',         'N',                         'N',        'Modelo 2 de fatura.', 1),
  ('sistema.socios.novo',             'String',         'N',                         'N',        'Sistema de sócios novo.', 1),
  ('database.socios.novo',            'String',         '',                          '',         'Banco de dados de sócios.', 1),
  ('empresa.cap.social.automatico',   'String',         'N',                         'N',        'Capital social automático.', 1),
  ('empresa.moditens',                'String',         'N',                         'N',        'Itens modificados na fatura.', 1),
  ('sgd.uc.mask',                     'String',         '',                          '',         'Máscara da UC no SGD.', 1),
  ('pesquisa.zona.999',               'String',         'N',                         'N',        'Pesquisa na zona 999.', 1),
  ('empresa.usar.novo.calc.ilum',     'String',         'N',                         'N',        'Novo cálculo de iluminação pública.', 1),
  ('empresa.conjunto',                'String',         '',                          '',         'Conjunto da empresa.', 1),
  ('empresa.endereco',                'String',         'RUA PRINCIPAL, 100 - CENTRO', '',       'Endereço da empresa.', 1),
  ('empresa.fone',                    'String',         '2133334444',                '',         'Telefone da empresa.', 1),
  ('empresa.site',                    'String',         'www.pritavex.example',      '',         'Site da empresa.', 1),
  ('data.bandeira.inicio',            'String',         '01/01/2015',                '01/01/2015', 'Início das bandeiras tarifárias.', 1),
  ('iluminacao.publica.ufita',        'Número Real',    '1',                         '1',        'UFITA da iluminação pública.', 1),
  ('iluminacao.publica.ufir',         'Número Real',    '1',                         '1',        'UFIR da iluminação pública.', 1),
  ('ren.863.2019.12.grupo.a',         'String',         'N',                         'N',        'REN 863/2019 no grupo A.', 1),
  ('ren.863.2019.12.grupo.b.ip',      'String',         'N',                         'N',        'REN 863/2019 no grupo B (IP).', 1),
  ('pis.cofins.sem.icms',             'String',         'N',                         'N',        'PIS/COFINS sem ICMS na base.', 1),
  ('PORTARIA.SEF.344.2019',           'Número Inteiro', '0',                         '0',        'Portaria SEF 344/2019.', 1),
  ('empresa.sistema.comercial',       'String',         '',                          '',         'Sistema comercial da empresa.', 1),
  ('msg.fat.local.votacao',           'String',         'N',                         'N',        'Mensagem de local de votação na fatura.', 1),
  ('msg.texto.local.votacao',         'String',         '',                          '',         'Texto do local de votação.', 1),
  ('site.database',                   'String',         'pritavex',                  '',         'Banco de dados do site.', 1),
  ('integracao.bd.veiculos',          'String',         'bd_veiculos',               'bd_veiculos', 'Banco de dados de veículos.', 1),
  ('integracao.bd.vida',              'String',         'bd_vida',                   'bd_vida',  'Banco de dados de obras.', 1),
  ('mes.ano.faturamento',             'String',         '11/2026',                   '',         'Mês/ano em faturamento.', 1),
  ('PIX.ATIVO',                       'Boolean',        'False',                     'False',    'PIX ativo (certificado e serviço automático verificados no início).', 1),
  -- The update check at the start (009): the update source folder that scripts/start-desktop.sh also serves on
  -- http://127.0.0.1:18083/.
  ('atualizacao.automatica',          'Boolean',        'True',                      'False',    'Verifica atualizações ao iniciar.', 1),
  ('autoUpdate.redeLocal',            'Boolean',        'True',                      'False',    'Atualização pela rede local.', 1),
  ('autoUpdate.caminhoRepositorio',   'String',         '/tmp/dalmera/update/',      '',         'Pasta das atualizações.', 1);
