-- 007_VeiculosUI: vehicle trips (bd_veiculos, classPrincipal.strBD_Veiculos), the works orders they serve
-- (bd_vida, strBD_Vida), the service orders (OS) they attend (bd_fatd: the connection's database, setting
-- integracao.bd.fatd, strBD_FatD) and the billing requests (bd_faturamento, setting bd.integracao.faturamento).
-- Each database keeps its settings rows in `configuracoes` (classPrincipal.GetConfig): ano_mes (yyyyMM) is the
-- first month still open; a trip that left or arrived before it can no longer change.
CREATE DATABASE IF NOT EXISTS `bd_veiculos` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE IF NOT EXISTS `bd_vida` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE IF NOT EXISTS `bd_fatd` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE IF NOT EXISTS `bd_faturamento` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;

USE `bd_veiculos`;

DROP TABLE IF EXISTS `movto_veiculo`;
CREATE TABLE `movto_veiculo` (
  `id`                     INT NOT NULL AUTO_INCREMENT,
  `data`                   DATE NOT NULL,
  `descricao`              TEXT,
  `id_ordem`               INT,
  `ordem`                  VARCHAR(20),
  `subordem`               VARCHAR(20),
  `descricao_ordem`        VARCHAR(255),
  `id_veiculo`             INT NOT NULL,
  `descricao_veiculo`      VARCHAR(100),
  `indicativo`             VARCHAR(20),
  `placa`                  VARCHAR(10),
  `tipo`                   VARCHAR(3),
  `odd`                    INT NOT NULL DEFAULT 0,
  `hora_saida`             DATETIME,
  `km_saida`               DECIMAL(12,2),
  `hora_chegada`           DATETIME,
  `km_chegada`             DECIMAL(12,2),
  `munck_inicio`           DATETIME,
  `munck_fim`              DATETIME,
  `data_atend_chegada`     DATETIME,
  `data_atend_desalocacao` DATETIME,
  `id_motivo_saida`        INT,
  `descricao_motivo_saida` VARCHAR(100),
  `id_usuario`             INT,
  `nome_usuario`           VARCHAR(100),
  `data_usuario`           DATETIME,
  `data_cancelamento`      DATETIME,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The crew of a trip.
DROP TABLE IF EXISTS `movto_veiculo_det`;
CREATE TABLE `movto_veiculo_det` (
  `id`               INT NOT NULL AUTO_INCREMENT,
  `id_movto_veiculo` INT NOT NULL,
  `id_colaborador`   INT NOT NULL,
  `nome_colaborador` VARCHAR(100),
  `id_usuario`       INT,
  `nome_usuario`     VARCHAR(100),
  `data_usuario`     DATETIME,
  PRIMARY KEY (`id`),
  KEY (`id_movto_veiculo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The service orders (OS) a trip attended.
DROP TABLE IF EXISTS `movto_veiculo_os`;
CREATE TABLE `movto_veiculo_os` (
  `id`               INT NOT NULL AUTO_INCREMENT,
  `id_movto_veiculo` INT NOT NULL,
  `protocolo`        INT NOT NULL,
  `sub_protocolo`    INT NOT NULL DEFAULT 0,
  `descricao`        VARCHAR(255),
  `id_usuario`       INT,
  `nome_usuario`     VARCHAR(100),
  `data_usuario`     DATETIME,
  PRIMARY KEY (`id`),
  KEY (`id_movto_veiculo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `movto_veiculo_historico`;
CREATE TABLE `movto_veiculo_historico` (
  `id`               INT NOT NULL AUTO_INCREMENT,
  `id_movto_veiculo` INT NOT NULL,
  `historico`        TEXT,
  `data`             DATETIME,
  `id_usuario`       INT,
  `nome_usuario`     VARCHAR(100),
  PRIMARY KEY (`id`),
  KEY (`id_movto_veiculo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The works order a saved trip is linked to.
DROP TABLE IF EXISTS `movto_veiculo_ordem`;
CREATE TABLE `movto_veiculo_ordem` (
  `id_movto_veiculo` INT NOT NULL,
  `id_ordem`         INT,
  `ordem`            VARCHAR(20),
  `subordem`         VARCHAR(20),
  `descricao`        VARCHAR(255),
  `tipo`             VARCHAR(3),
  `odd`              INT NOT NULL DEFAULT 0,
  PRIMARY KEY (`id_movto_veiculo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `motivo_saida`;
CREATE TABLE `motivo_saida` (
  `id`        INT NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(100) NOT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `veiculo`;
CREATE TABLE `veiculo` (
  `id`              INT NOT NULL AUTO_INCREMENT,
  `indicativo`      VARCHAR(20),
  `placa`           VARCHAR(10),
  `descricao`       VARCHAR(100),
  `descricao_marca` VARCHAR(50),
  `ano`             INT,
  `modelo`          VARCHAR(50),
  `km`              DECIMAL(12,2) NOT NULL DEFAULT 0,
  `munck`           INT NOT NULL DEFAULT 0,
  `ativo`           INT NOT NULL DEFAULT 1,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `colaborador`;
CREATE TABLE `colaborador` (
  `id`              INT NOT NULL AUTO_INCREMENT,
  `nome`            VARCHAR(100) NOT NULL,
  `cpf`             VARCHAR(14),
  `rg`              VARCHAR(20),
  `descricao_setor` VARCHAR(50),
  `profissao`       VARCHAR(50),
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Voided documents (frmInutilizacao writes the document's id into `id`).
DROP TABLE IF EXISTS `cancelamento`;
CREATE TABLE `cancelamento` (
  `id`          INT NOT NULL,
  `id_docto`    INT,
  `tipo`        VARCHAR(2),
  `tipo_movto`  CHAR(1),
  `data`        DATE,
  `responsavel` VARCHAR(100),
  `motivo`      TEXT,
  `id_usuario`  INT,
  KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `configuracoes`;
CREATE TABLE `configuracoes` (
  `nome`  VARCHAR(255) NOT NULL,
  `tipo`  VARCHAR(50) NOT NULL DEFAULT 'String',
  `valor` TEXT,
  PRIMARY KEY (`nome`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES
  ('ano_mes', 'Número Inteiro', DATE_FORMAT(CURDATE(), '%Y%m')),
  ('km_movimento', 'Número Inteiro', '500');

INSERT INTO `motivo_saida` (`id`, `descricao`) VALUES (1, 'ATENDIMENTO A OS'), (2, 'MANUTENÇÃO DE REDE'), (3, 'OFICINA');
INSERT INTO `veiculo` (`id`, `indicativo`, `placa`, `descricao`, `descricao_marca`, `ano`, `modelo`, `km`, `munck`) VALUES
  (1, 'MK-01', 'ABC1D23', 'CAMINHÃO MUNCK', 'VOLKSWAGEN', 2019, '24.280', 15000, 1),
  (2, 'PK-02', 'DEF4G56', 'PICAPE', 'TOYOTA', 2021, 'HILUX', 3000, 0);
INSERT INTO `colaborador` (`id`, `nome`, `cpf`, `descricao_setor`, `profissao`) VALUES
  (1, 'JOÃO DA SILVA', '111.111.111-11', 'MANUTENÇÃO', 'ELETRICISTA'),
  (2, 'MARIA SOUZA', '222.222.222-22', 'MANUTENÇÃO', 'MOTORISTA');

USE `bd_vida`;

-- Works orders (ODD, ODI, ODS); acoc_dt_emissao: when their closing document was issued.
DROP TABLE IF EXISTS `cad_ordem`;
CREATE TABLE `cad_ordem` (
  `id_ordem`            INT NOT NULL AUTO_INCREMENT,
  `cod_ordem`           VARCHAR(20) NOT NULL,
  `sub_ordem`           VARCHAR(20) NOT NULL DEFAULT '',
  `descricao`           VARCHAR(255),
  `modelo_ordem`        VARCHAR(3),
  `motivo`              VARCHAR(100),
  `beneficiado`         VARCHAR(100),
  `acoc_dt_emissao`     DATE,
  `id_orcamento_string` VARCHAR(50),
  PRIMARY KEY (`id_ordem`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `configuracoes`;
CREATE TABLE `configuracoes` (
  `nome`  VARCHAR(255) NOT NULL,
  `tipo`  VARCHAR(50) NOT NULL DEFAULT 'String',
  `valor` TEXT,
  PRIMARY KEY (`nome`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('ano_mes', 'Número Inteiro', DATE_FORMAT(CURDATE(), '%Y%m'));

INSERT INTO `cad_ordem` (`id_ordem`, `cod_ordem`, `sub_ordem`, `descricao`, `modelo_ordem`, `acoc_dt_emissao`) VALUES
  (1, '2026.001', '01', 'EXTENSÃO DE REDE RURAL', 'ODI', NULL),
  (2, '2026.002', '01', 'MANUTENÇÃO PREVENTIVA', 'ODD', NULL),
  (3, '2025.090', '01', 'OBRA ENCERRADA', 'ODS', '2025-01-15');

USE `bd_fatd`;

-- Service orders (OS) and what the trips write back into them.
DROP TABLE IF EXISTS `os`;
CREATE TABLE `os` (
  `id`                      INT NOT NULL,
  `id_sub`                  INT NOT NULL DEFAULT 0,
  `nome`                    VARCHAR(100),
  `sequencia_os`            INT,
  `id_uc`                   INT,
  `id_consumidor`           INT,
  `id_reclamante`           INT,
  `id_class_comercial`      VARCHAR(20),
  `descr_class_comercial`   VARCHAR(100),
  `descricao_motivo`        VARCHAR(100),
  `historico`               TEXT,
  `data`                    DATETIME,
  `data_agendamento`        DATETIME,
  `data_conclusao`          DATETIME,
  `data_cancelamento`       DATETIME,
  `id_tipo_conclusao_os`    INT NOT NULL DEFAULT 0,
  `data_atend_alocacao`     DATETIME,
  `data_atend_chegada`      DATETIME,
  `data_atend_localizacao`  DATETIME,
  `data_atend_desalocacao`  DATETIME,
  `data_atend_fim`          DATETIME,
  `data_atend_fim_previsto` DATETIME,
  `usuario_info_veiculo`    VARCHAR(100),
  PRIMARY KEY (`id`, `id_sub`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `os_historico`;
CREATE TABLE `os_historico` (
  `id`                INT NOT NULL AUTO_INCREMENT,
  `historico`         TEXT,
  `data`              DATETIME,
  `id_uc`             INT,
  `id_consumidor`     INT,
  `id_reclamante`     INT,
  `id_atendimento`    INT,
  `id_sub`            INT,
  `id_usuario`        INT,
  `data_hora_usuario` DATETIME,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Child OS grouped under a mother OS (a power outage with many calls).
DROP TABLE IF EXISTS `ordem_servico_agrupamento`;
CREATE TABLE `ordem_servico_agrupamento` (
  `protocolo_agrupado` INT NOT NULL,
  `sub_agrupado`       INT NOT NULL DEFAULT 0,
  `protocolo_mae`      INT NOT NULL,
  `sub_mae`            INT NOT NULL DEFAULT 0,
  PRIMARY KEY (`protocolo_agrupado`, `sub_agrupado`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The audit trail (classPrincipal.GravaRastreamento).
DROP TABLE IF EXISTS `rastreamento`;
CREATE TABLE `rastreamento` (
  `id`           INT NOT NULL AUTO_INCREMENT,
  `data`         DATETIME NOT NULL,
  `id_usuario`   INT,
  `nome_usuario` VARCHAR(100),
  `descricao`    VARCHAR(255),
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `configuracoes`;
CREATE TABLE `configuracoes` (
  `nome`  VARCHAR(255) NOT NULL,
  `tipo`  VARCHAR(50) NOT NULL DEFAULT 'String',
  `valor` TEXT,
  PRIMARY KEY (`nome`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES
  ('integracao.bd.fatd', 'String', 'bd_fatd'),
  ('bd.integracao.melrelia', 'String', 'bd_fatd'),
  ('bd.integracao.faturamento', 'String', 'bd_faturamento'),
  ('encerrar.os.falta.energia.agrupamento', 'Boolean', 'True'),
  ('cod.class.falta.energ', 'String', '200.01');

INSERT INTO `os` (`id`, `id_sub`, `nome`, `sequencia_os`, `id_uc`, `id_consumidor`, `id_reclamante`, `id_class_comercial`, `descr_class_comercial`, `descricao_motivo`, `data`) VALUES
  (5001, 1, 'CONSUMIDOR SEM ENERGIA', 9001, 11, 21, 31, '100.01', 'RECLAMAÇÃO', 'SEM ENERGIA', '2026-01-05 08:00:00'),
  (5002, 1, 'FALTA DE ENERGIA NO BAIRRO', 9002, 12, 22, 32, '200.01', 'FALTA DE ENERGIA', 'FALTA DE ENERGIA', '2026-01-05 09:00:00'),
  (5003, 1, 'VIZINHO SEM ENERGIA', 9003, 13, 23, 33, '200.01', 'FALTA DE ENERGIA', 'FALTA DE ENERGIA', '2026-01-05 09:10:00');
INSERT INTO `ordem_servico_agrupamento` (`protocolo_agrupado`, `sub_agrupado`, `protocolo_mae`, `sub_mae`) VALUES (5003, 1, 5002, 1);

USE `bd_faturamento`;

DROP TABLE IF EXISTS `solserv`;
CREATE TABLE `solserv` (
  `cod`        INT NOT NULL AUTO_INCREMENT,
  `protocolo`  VARCHAR(20) NOT NULL,
  `descr_serv` VARCHAR(255),
  `data_soli`  DATE,
  `zlc`        VARCHAR(30),
  `nomesol`    VARCHAR(100),
  `prioridade` CHAR(1),
  PRIMARY KEY (`cod`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO `solserv` (`cod`, `protocolo`, `descr_serv`, `data_soli`, `zlc`, `nomesol`, `prioridade`) VALUES
  (1, '2026000001', 'LIGAÇÃO NOVA', '2026-01-04', '01/002/0003', 'JOSÉ PEREIRA', 'N');
