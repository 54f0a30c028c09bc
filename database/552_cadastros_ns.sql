-- The registers and small tables (N-S) in the billing database: situations, sectors, service lines
-- and their lookups, regions, menu permissions, reading occurrences, reference prices, surcharges, job runs,
-- benefit numbers, instalments, reserves, reports, month closes, service requests, service orders; the systems
-- and the activity trail of the login database; the chart of accounts of the accounting database. Tables that
-- other parts own (unidade_consumidora, tipo_padrao_medicao, uc, laudo_tensao) are made here only when missing,
-- with the columns these queries join. Columns as the SQL text and the entities name them.
USE `fatf_pritavex`;

DROP TABLE IF EXISTS `situacao`;
CREATE TABLE `situacao` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(100) NULL,
  `situacao` VARCHAR(100) NULL,
  `idusuarios` INT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `setores_gru`;
CREATE TABLE `setores_gru` LIKE `situacao`;

DROP TABLE IF EXISTS `setores_det`;
CREATE TABLE `setores_det` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `idsetores_gru` INT NULL,
  `descricao` VARCHAR(100) NULL,
  `situacao` VARCHAR(100) NULL,
  `idusuarios` INT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `setores_usu`;
CREATE TABLE `setores_usu` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `idsetores_det` INT NULL,
  `idsetores_gru` INT NULL,
  `idusuarios_set` INT NULL,
  `nome` VARCHAR(100) NULL,
  `descricao` VARCHAR(100) NULL,
  `situacao` VARCHAR(100) NULL,
  `idusuarios` INT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `proprietario`;
CREATE TABLE `proprietario` LIKE `situacao`;

DROP TABLE IF EXISTS `ramal_formacao`;
CREATE TABLE `ramal_formacao` LIKE `situacao`;

DROP TABLE IF EXISTS `ramal_isolacao`;
CREATE TABLE `ramal_isolacao` LIKE `situacao`;

DROP TABLE IF EXISTS `ramal_material`;
CREATE TABLE `ramal_material` LIKE `situacao`;

DROP TABLE IF EXISTS `ramal_tensao_isolacao`;
CREATE TABLE `ramal_tensao_isolacao` LIKE `situacao`;

DROP TABLE IF EXISTS `ramal`;
CREATE TABLE `ramal` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(100) NULL,
  `idramal_formacao` INT NULL,
  `idramal_isolacao` INT NULL,
  `idramal_material` INT NULL,
  `idramal_tensao_isolacao` INT NULL,
  `idsituacao` INT NULL,
  `idproprietario` INT NULL,
  `fase_ligacao` VARCHAR(100) NULL,
  `tipo_ligacao` VARCHAR(100) NULL,
  `bitola` VARCHAR(100) NULL,
  `comprimento` VARCHAR(100) NULL,
  `situacao` VARCHAR(100) NULL,
  `idusuarios` INT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `ramal_unidade_consumidora`;
CREATE TABLE `ramal_unidade_consumidora` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `idramal` INT NULL,
  `idunidade_consumidora` INT NULL,
  `idtipo_padrao_medicao` INT NULL,
  `idsituacao` INT NULL,
  `lancamento` DATETIME NULL,
  `situacao` VARCHAR(100) NULL,
  `idusuarios` INT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `regiao`;
CREATE TABLE `regiao` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `sigla` VARCHAR(100) NULL,
  `descricao` VARCHAR(100) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT INTO `regiao` (`id`, `sigla`, `descricao`) VALUES (1, 'U', 'Urbana'), (2, 'R', 'Rural');

INSERT INTO `situacao` (`id`, `descricao`, `situacao`) VALUES (1, 'Ativo', 'Ativo'), (2, 'Inativo', 'Ativo'), (3, 'Desligado', 'Ativo');

DROP TABLE IF EXISTS `permissao_menu`;
CREATE TABLE `permissao_menu` (
  `id_permissao` INT NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(100) NULL,
  PRIMARY KEY (`id_permissao`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `permissao_menu_det`;
CREATE TABLE `permissao_menu_det` (
  `id_detalhe` INT NOT NULL,
  `id_permissao` INT NOT NULL,
  `id_sistema` INT NOT NULL,
  `name` VARCHAR(100) NULL,
  `text` VARCHAR(100) NULL,
  `parent_id` VARCHAR(100) NULL,
  `habilitado` INT NULL,
  PRIMARY KEY (`id_permissao`, `id_sistema`, `id_detalhe`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `ocorrencia`;
CREATE TABLE `ocorrencia` (
  `cod` VARCHAR(3) NOT NULL,
  `descricao` VARCHAR(100) NULL,
  `media` INT NULL,
  PRIMARY KEY (`cod`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `preco_mae`;
CREATE TABLE `preco_mae` (
  `referencia` DATETIME NULL,
  `valormenor` DECIMAL(15,4) NULL,
  `valormaior` DECIMAL(15,4) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `sobretaxa`;
CREATE TABLE `sobretaxa` (
  `zona` VARCHAR(100) NULL,
  `livro` VARCHAR(100) NULL,
  `conta` VARCHAR(100) NULL,
  `cons_id` INT NULL,
  `unid_id` INT NULL,
  `mesano` VARCHAR(100) NULL,
  `codigo` VARCHAR(100) NULL,
  `referencia` VARCHAR(100) NULL,
  `valor` VARCHAR(100) NULL,
  `flag` VARCHAR(1) NULL DEFAULT 'P'
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `servicos`;
CREATE TABLE `servicos` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `idservico` INT NULL,
  `data` DATETIME NULL,
  `nome` VARCHAR(100) NULL,
  `executado` TINYINT(1) NULL,
  `qtdtotal` INT NULL,
  `qtdexecutado` INT NULL,
  `erro` TINYINT(1) NULL DEFAULT 0,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `nis`;
CREATE TABLE `nis` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `zona` VARCHAR(100) NULL,
  `livro` VARCHAR(100) NULL,
  `conta` VARCHAR(100) NULL,
  `cons_id` INT NULL,
  `unid_id` INT NULL,
  `nis` VARCHAR(100) NULL,
  `cpf` VARCHAR(100) NULL,
  `evento` VARCHAR(100) NULL,
  `nome_nis` VARCHAR(100) NULL,
  `ativo` INT NULL,
  `data_cadastro` DATE NULL,
  `data_desativacao` DATE NULL,
  `desconto_social` VARCHAR(1) NULL,
  `cpf_nis` VARCHAR(20) NULL,
  `rg_nis` VARCHAR(30) NULL,
  `data_alteracao` DATE NULL,
  `data_nascimento` DATE NULL,
  `uf_nascimento` VARCHAR(2) NULL,
  `validade` DATE NULL,
  `dtcadbf` DATE NULL,
  `codmunic` VARCHAR(10) NULL,
  `cod_familiar_fam` BIGINT NULL,
  `endereco_nis` VARCHAR(255) NULL,
  `numero_beneficio_bpc` VARCHAR(30) NULL,
  `rani` VARCHAR(30) NULL,
  `bpc` VARCHAR(1) NULL,
  `indigena` VARCHAR(1) NULL,
  `quilombola` VARCHAR(1) NULL,
  `multifamiliar` VARCHAR(1) NULL,
  `ap_saude` VARCHAR(1) NULL,
  `bxrenda` VARCHAR(1) NULL,
  `fase` VARCHAR(1) NULL,
  `flgst` VARCHAR(1) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `parcelamento`;
CREATE TABLE `parcelamento` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `codigo` VARCHAR(100) NULL,
  `zona` VARCHAR(100) NULL,
  `livro` VARCHAR(100) NULL,
  `conta` VARCHAR(100) NULL,
  `cons_id` INT NULL,
  `unid_id` INT NULL,
  `id_parcela` INT NULL,
  `numero_parcela` INT NULL,
  `referencia` VARCHAR(100) NULL,
  `valor` DECIMAL(15,2) NULL,
  `data_referencia` DATETIME NULL,
  `dt_cadastro` DATETIME NULL,
  `anomes_fat` VARCHAR(100) NULL,
  `flg` VARCHAR(100) NULL,
  `usuario_cadastro` VARCHAR(50) NULL,
  `data_alterado` DATETIME NULL,
  `usuario_alterado` VARCHAR(50) NULL,
  `usuario_alteracao` VARCHAR(50) NULL,
  `usuario_removido` VARCHAR(50) NULL,
  `usuario_cancelado` VARCHAR(50) NULL,
  `motivo` VARCHAR(255) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `reserva`;
CREATE TABLE `reserva` (
  `numnf` DECIMAL(15,4) NULL,
  `mesano` VARCHAR(100) NULL,
  `zona` VARCHAR(100) NULL,
  `livro` VARCHAR(100) NULL,
  `conta` VARCHAR(100) NULL,
  `flgst` VARCHAR(1) NULL,
  `banarrec` INT NULL,
  `datares` DATETIME NULL,
  `valortot` DECIMAL(15,2) NULL,
  `valorliq` DECIMAL(15,2) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `reativo`;
CREATE TABLE `reativo` (
  `nomemaquina` VARCHAR(100) NULL,
  `cdclas` VARCHAR(100) NULL,
  `dsclas` VARCHAR(100) NULL,
  `vlr_consumo_reativo_ponta` VARCHAR(100) NULL,
  `vlr_consumo_reativo_fponta` VARCHAR(100) NULL,
  `vlr_demanda_reativo_ponta` VARCHAR(100) NULL,
  `vlr_demanda_reativo_fponta` VARCHAR(100) NULL,
  `qtd_demanda_ultrap_ponta` VARCHAR(100) NULL,
  `qtd_demanda_ultrap_fponta` VARCHAR(100) NULL,
  `vlr_demanda_ultrap_ponta` VARCHAR(100) NULL,
  `vlr_demanda_ultrap_fponta` VARCHAR(100) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `nfv`;
CREATE TABLE `nfv` (
  `mesano_referencia` INT NULL,
  `fase` VARCHAR(100) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `selteza_faturasnet`;
CREATE TABLE `selteza_faturasnet` (
  `id_ano_mes` INT NULL,
  `id_numero_fiscal` DECIMAL(15,4) NULL,
  `mesano` VARCHAR(100) NULL,
  `numnf` DECIMAL(15,4) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `solserv`;
CREATE TABLE `solserv` (
  `cod` INT NOT NULL AUTO_INCREMENT,
  `unid_id` INT NULL,
  `unid` VARCHAR(100) NULL,
  `zlc` VARCHAR(100) NULL,
  `protocolo` VARCHAR(20) NULL,
  `data_soli` DATE NULL,
  `hora_soli` VARCHAR(8) NULL,
  `datasolu` DATE NULL,
  `horasolu` VARCHAR(8) NULL,
  `nomesol` VARCHAR(100) NULL,
  `cpf` VARCHAR(20) NULL,
  `docsol` VARCHAR(30) NULL,
  `dddtelsol` VARCHAR(3) NULL,
  `telsol` VARCHAR(15) NULL,
  `dddcelsol` VARCHAR(3) NULL,
  `celsol` VARCHAR(15) NULL,
  `itensserv` TEXT NULL,
  `ponto_refer` VARCHAR(255) NULL,
  `atendente` VARCHAR(100) NULL,
  `descr_serv` VARCHAR(255) NULL,
  `prioridade` VARCHAR(1) NULL,
  `solicit_meio` VARCHAR(1) NULL,
  `zona_solic` VARCHAR(1) NULL,
  `tp_ligacao` VARCHAR(1) NULL,
  `padrao` VARCHAR(1) NULL,
  `cod_executor` INT NULL,
  `sgdenvio` VARCHAR(1) NULL,
  `sit` VARCHAR(1) NULL DEFAULT 'A',
  `nm_usuario` VARCHAR(100) NULL,
  PRIMARY KEY (`cod`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `relatorio_oficializado`;
CREATE TABLE `relatorio_oficializado` (
  `anomes` INT NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `os`;
CREATE TABLE `os` (
  `id` INT NULL,
  `id_sub` INT NULL,
  `sequencia_os` INT NULL,
  `status` VARCHAR(100) NULL,
  `status_sub` VARCHAR(100) NULL,
  `data` DATETIME NULL,
  `data_ocorrencia` DATETIME NULL,
  `data_projeto` DATETIME NULL,
  `data_conclusao` DATETIME NULL,
  `data_reprovacao` DATETIME NULL,
  `data_cancelamento` DATETIME NULL,
  `id_uc` INT NULL,
  `nome` VARCHAR(100) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `unidade_consumidora` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `unid_id` INT NULL,
  `cons_id` INT NULL,
  `zona` VARCHAR(100) NULL,
  `livro` VARCHAR(100) NULL,
  `conta` VARCHAR(100) NULL,
  `grupo` VARCHAR(100) NULL,
  `nome` VARCHAR(100) NULL,
  `situacao` VARCHAR(100) NULL,
  `idmedidor` INT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `tipo_padrao_medicao` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(100) NULL,
  `situacao` VARCHAR(100) NULL,
  `idusuarios` INT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `uc` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `tipo` VARCHAR(100) NULL,
  `tipo_fase` VARCHAR(100) NULL,
  `data_cadastro` DATETIME NULL,
  `data_contrato_demanda` DATETIME NULL,
  `data_corte` DATETIME NULL,
  `data_desligamento` DATETIME NULL,
  `data_hora_usuario` DATETIME NULL,
  `unid_id_fatwin` INT NULL,
  `regiao` VARCHAR(100) NULL,
  `grupo` VARCHAR(100) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `laudo_tensao` (
  `sequencia_os` INT NULL,
  `data_inicial` DATETIME NULL,
  `data_final` DATETIME NULL,
  `drp` DECIMAL(15,4) NULL,
  `drpm` DECIMAL(15,4) NULL,
  `drc` DECIMAL(15,4) NULL,
  `drcm` DECIMAL(15,4) NULL,
  `procedente` INT NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;


USE `selteza`;

DROP TABLE IF EXISTS `sistema`;
CREATE TABLE `sistema` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `prefixo_tabelas` VARCHAR(100) NULL,
  `descricao` VARCHAR(100) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT INTO `sistema` (`id`, `prefixo_tabelas`, `descricao`) VALUES (1, 'fatf_', 'Faturamento');

DROP TABLE IF EXISTS `rastreamento`;
CREATE TABLE `rastreamento` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `data` DATETIME NULL DEFAULT CURRENT_TIMESTAMP,
  `descricao` VARCHAR(100) NULL,
  `cod_usuario` INT NULL,
  `login_usuario` VARCHAR(100) NULL,
  `nome_computador` VARCHAR(100) NULL,
  `mac_address` VARCHAR(100) NULL,
  `versao` VARCHAR(100) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;


USE `ctb`;

DROP TABLE IF EXISTS `plano_contas`;
CREATE TABLE `plano_contas` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `conta` VARCHAR(100) NULL,
  `descricao` VARCHAR(100) NULL,
  `conta_impressao` VARCHAR(30) NULL,
  `id_empresa` INT NULL,
  `ativo` INT NULL DEFAULT 1,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
