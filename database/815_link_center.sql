-- The Link Center's commercial database (`table_lc`, setting banco.comercial.lc) and metering database
-- (`table_medicao_lc`, banco.medicao.lc) as billing's SQL reads and writes them: the address registers, banks,
-- groupings, tariff classes, the commercial classification's fees, fees to bill, the social tariff, service orders,
-- the consumer's polling place; meter branches. Its `uc` is 604_unidades_tz.sql's, `consumidor`/`conjunto`/`medidor`
-- 710_utilapi.sql's, its settings table the settings files'. Each id_fatwin (agrupamento_fatwin) is the row's code in
-- billing once imported. Re-runnable.
USE `solvilio_pritavex`;

CREATE TABLE IF NOT EXISTS `logra_municipio` (
  `id`          INT          NOT NULL AUTO_INCREMENT,
  `id_fatwin`   INT          NULL,
  `descricao`   VARCHAR(100) NULL,
  `descricao_uf` VARCHAR(2)  NULL,
  `zona`        VARCHAR(3)   NULL,
  `ibge`        VARCHAR(10)  NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `logra_distrito` (
  `id`           INT          NOT NULL AUTO_INCREMENT,
  `id_fatwin`    INT          NULL,
  `descricao`    VARCHAR(100) NULL,
  `id_municipio` INT          NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `logra_bairro` (
  `id`          INT          NOT NULL AUTO_INCREMENT,
  `id_fatwin`   INT          NULL,
  `descricao`   VARCHAR(100) NULL,
  `id_distrito` INT          NULL,
  `livro`       VARCHAR(2)   NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `logra_rua` (
  `id`                 INT          NOT NULL AUTO_INCREMENT,
  `id_fatwin`          INT          NULL,
  `descricao`          VARCHAR(150) NULL,
  `descricao_completa` VARCHAR(255) NULL,
  `cep`                VARCHAR(9)   NULL,
  `id_municipio`       INT          NULL,
  `id_distrito`        INT          NULL,
  `id_bairro`          INT          NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `banco` (
  `id`        INT          NOT NULL AUTO_INCREMENT,
  `id_fatwin` INT          NULL,
  `descricao` VARCHAR(100) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `agrupamento` (
  `id`                 INT          NOT NULL AUTO_INCREMENT,
  `agrupamento_fatwin` INT          NULL,
  `descricao`          VARCHAR(100) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Tariff classes (class and subclass codes such as B1, A4, B3 and their descriptions).
CREATE TABLE IF NOT EXISTS `tarifa_classe` (
  `id`                   INT          NOT NULL AUTO_INCREMENT,
  `codigo_classe`        VARCHAR(5)   NULL,
  `descricao_classe`     VARCHAR(100) NULL,
  `codigo_sub_classe`    VARCHAR(5)   NULL,
  `descricao_sub_classe` VARCHAR(100) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `classe` (
  `id`        INT          NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(100) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The fee items of each commercial classification by connection (single, two, three phase, group A): billing's
-- item code (id_taxa_*), description and value, which Cadastros > Convênios keeps in step.
CREATE TABLE IF NOT EXISTS `classificacao_comercial` (
  `id`                        VARCHAR(20)   NOT NULL,
  `descricao`                 VARCHAR(255)  NULL,
  `id_taxa_monofasico`        VARCHAR(20)   NULL,
  `descricao_taxa_monofasico` VARCHAR(255)  NULL,
  `valor_monofasico`          DECIMAL(15,2) NULL,
  `id_taxa_bifasico`          VARCHAR(20)   NULL,
  `descricao_taxa_bifasico`   VARCHAR(255)  NULL,
  `valor_bifasico`            DECIMAL(15,2) NULL,
  `id_taxa_trifasico`         VARCHAR(20)   NULL,
  `descricao_taxa_trifasico`  VARCHAR(255)  NULL,
  `valor_trifasico`           DECIMAL(15,2) NULL,
  `id_taxa_grupo_a`           VARCHAR(20)   NULL,
  `descricao_taxa_grupo_a`    VARCHAR(255)  NULL,
  `valor_grupo_a`             DECIMAL(15,2) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Fees, agreements and sundries of a unit to bill (billing's item code id_codigo, from data_inicio to data_termino).
CREATE TABLE IF NOT EXISTS `convenios_taxas_diversos` (
  `id`           INT           NOT NULL AUTO_INCREMENT,
  `id_uc`        INT           NULL,
  `id_codigo`    BIGINT        NULL,
  `descricao`    VARCHAR(255)  NULL,
  `referencia`   VARCHAR(100)  NULL,
  `valor`        DECIMAL(15,2) NULL,
  `data_inicio`  DATE          NULL,
  `data_termino` DATE          NULL,
  `protocolo`    BIGINT        NULL,
  PRIMARY KEY (`id`),
  KEY (`id_uc`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The social tariff beneficiaries of a unit (kind: BPC, INDIGENA, QUILOMBOLA, DESCONTO SOCIAL ...).
CREATE TABLE IF NOT EXISTS `tarifa_social` (
  `id`                      INT          NOT NULL AUTO_INCREMENT,
  `id_fatwin`               INT          NULL,
  `id_consumidor`           INT          NULL,
  `id_uc`                   INT          NULL,
  `nome_beneficiario`       VARCHAR(100) NULL,
  `endereco_beneficiario`   VARCHAR(255) NULL,
  `cpf_beneficiario`        VARCHAR(20)  NULL,
  `ibge`                    VARCHAR(10)  NULL,
  `codigo_familiar`         BIGINT       NULL,
  `numero_beneficiario_bpc` VARCHAR(30)  NULL,
  `rani_beneficiario`       VARCHAR(30)  NULL,
  `tipo_beneficio`          VARCHAR(30)  NULL,
  `aparelho`                TINYINT      NULL DEFAULT 0,
  `data_cadastro`           DATE         NULL,
  `data_desativacao`        DATE         NULL,
  `ativo`                   INT          NULL DEFAULT 1,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Service orders and their conclusion (meter changes, ownership transfers) that the import reads readings from.
CREATE TABLE IF NOT EXISTS `os` (
  `id`                    INT           NOT NULL,
  `id_sub`                INT           NOT NULL DEFAULT 1,
  `sequencia_os`          INT           NULL,
  `id_uc`                 INT           NULL,
  `id_consumidor`         INT           NULL,
  `nome`                  VARCHAR(100)  NULL,
  `solicitante`           VARCHAR(100)  NULL,
  `id_class_comercial`    VARCHAR(20)   NULL,
  `descr_class_comercial` VARCHAR(255)  NULL,
  `status`                VARCHAR(30)   NULL,
  `status_sub`            VARCHAR(30)   NULL,
  `data`                  DATETIME      NULL,
  `data_conclusao`        DATETIME      NULL,
  `data_reprovacao`       DATETIME      NULL,
  `uc_nova_ligacao`       TINYINT       NULL DEFAULT 0,
  `medidor_leitura_kwh`   DECIMAL(15,2) NULL,
  PRIMARY KEY (`id`, `id_sub`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `os_conclusao` (
  `id`                           INT           NOT NULL,
  `id_sub`                       INT           NOT NULL DEFAULT 1,
  `id_medidor`                   INT           NULL,
  `medidor_numero`               VARCHAR(30)   NULL,
  `medidor_leitura_kwh`          DECIMAL(15,2) NULL,
  `medidor_constante`            DECIMAL(12,4) NULL,
  `id_medidor_anterior`          INT           NULL,
  `medidor_anterior_leitura_kwh` DECIMAL(15,2) NULL,
  PRIMARY KEY (`id`, `id_sub`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The consumer's polling place and the data given there (cooperative elections).
CREATE TABLE IF NOT EXISTS `eleicao_local` (
  `id`                      INT          NOT NULL AUTO_INCREMENT,
  `id_consumidor`           INT          NULL,
  `nome_consumidor`         VARCHAR(100) NULL,
  `tipo_pessoa`             VARCHAR(1)   NULL,
  `cpf_cnpj`                VARCHAR(20)  NULL,
  `rg`                      VARCHAR(20)  NULL,
  `data_nascimento`         DATE         NULL,
  `matricula`               VARCHAR(20)  NULL,
  `local_votacao`           VARCHAR(20)  NULL,
  `descricao_local_votacao` VARCHAR(255) NULL,
  `data_inclusao`           DATETIME     NULL,
  `data_alteracao`          DATETIME     NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

USE `medicaopritavex`;

-- The branches (ramais) of the metering database: the service order and unit of each.
CREATE TABLE IF NOT EXISTS `ramal` (
  `id`                    INT          NOT NULL AUTO_INCREMENT,
  `id_uc`                 INT          NULL,
  `id_consumidor`         INT          NULL,
  `descr_class_comercial` VARCHAR(255) NULL,
  `status`                VARCHAR(30)  NULL,
  `status_sub`            VARCHAR(30)  NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- In billing's database: what the Link Center manager and importer did to a unit's readings (readings' swap
-- authorized or not, change of holder, meter change), with the readings, constants and remainders before and after.
USE `fatf_pritavex`;

CREATE TABLE IF NOT EXISTS `auditoria_importador_gerenciador_leituras` (
  `id`                           INT           NOT NULL AUTO_INCREMENT,
  `unid_id`                      INT           NULL,
  `zona`                         VARCHAR(3)    NULL,
  `livro`                        VARCHAR(2)    NULL,
  `conta`                        VARCHAR(6)    NULL,
  `acao`                         VARCHAR(100)  NULL,
  `ultima_leitura_antes`         DECIMAL(15,4) NULL,
  `ultima_leitura_depois`        DECIMAL(15,4) NULL,
  `constante_anterior`           DECIMAL(15,4) NULL,
  `constante_atual`              DECIMAL(15,4) NULL,
  `residuo_anterior`             DECIMAL(15,4) NULL,
  `residuo_atual`                DECIMAL(15,4) NULL,
  `ultima_leitura_troca_medidor` DECIMAL(15,4) NULL,
  `leitura_novo_medidor`         DECIMAL(15,4) NULL,
  `id_usuario`                   INT           NULL,
  `data_hora`                    DATETIME      NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
