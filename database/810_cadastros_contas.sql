-- Registers of the billing database that the screens' SQL names and no other file makes: routes, the accounting
-- accounts of the classes, codes and services, the unbilled-revenue accounts, the monthly reduction targets and the
-- reading occurrences as the readings book reads them. Columns as the statements write and read them. Re-runnable.
USE `fatf_pritavex`;

-- Cadastros > Auxiliares > Rota (frmCadastroRota).
CREATE TABLE IF NOT EXISTS `rota` (
  `codrota` VARCHAR(10) NOT NULL,
  PRIMARY KEY (`codrota`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Contas RNF (frmCadastroContasRNF; Renda Não Faturada reads them by the class's first digits).
CREATE TABLE IF NOT EXISTS `contas_rnf` (
  `classe`                        VARCHAR(10) NOT NULL,
  `conta_associados_debito`       VARCHAR(40) NULL,
  `conta_associados_credito`      VARCHAR(40) NULL,
  `conta_associados_debito_rev`   VARCHAR(40) NULL,
  `conta_associados_credito_rev`  VARCHAR(40) NULL,
  `conta_nassociados_debito`      VARCHAR(40) NULL,
  `conta_nassociados_credito`     VARCHAR(40) NULL,
  `conta_nassociados_debito_rev`  VARCHAR(40) NULL,
  `conta_nassociados_credito_rev` VARCHAR(40) NULL,
  KEY (`classe`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Contas Contabilização (frmCadastroContasContabilizacao): one row a service (id_tipo_servico of the list
-- tabela_tipo_servico: CLASSE, CONVENIOS, CODIGOS ...).
CREATE TABLE IF NOT EXISTS `contas_contabil` (
  `id_tipo_servico`           VARCHAR(20) NOT NULL,
  `tabela_tipo_servico`       VARCHAR(30) NOT NULL,
  `conta_associados_debito`   VARCHAR(40) NULL,
  `conta_associados_credito`  VARCHAR(40) NULL,
  `conta_nassociados_debito`  VARCHAR(40) NULL,
  `conta_nassociados_credito` VARCHAR(40) NULL,
  `codclas`                   VARCHAR(10) NULL,
  `data_cadastro`             DATE        NULL,
  `login`                     VARCHAR(50) NULL,
  KEY (`id_tipo_servico`, `tabela_tipo_servico`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Conta/Código/Classe (frmCadastroCodigoClasse): the account of an item code (codigo) by class, city or typed in
-- (tipo), cod_item the class or city it is tied to; the receipts and Renda Não Faturada read conta by codigo.
CREATE TABLE IF NOT EXISTS `codigo_conta` (
  `id`        INT          NOT NULL AUTO_INCREMENT,
  `codigo`    VARCHAR(20)  NOT NULL,
  `tipo`      VARCHAR(40)  NULL,
  `descricao` VARCHAR(255) NULL,
  `conta`     VARCHAR(40)  NULL,
  `cod_item`  INT          NULL,
  PRIMARY KEY (`id`),
  KEY (`codigo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `codigo_conta_classe` (
  `codclasse` INT         NOT NULL,
  `numcod`    BIGINT      NOT NULL,
  `conta`     VARCHAR(40) NULL,
  PRIMARY KEY (`codclasse`, `numcod`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Exporta Contabilidade: the credit and debit accounts of an item code (num) and class.
CREATE TABLE IF NOT EXISTS `codigo_contas_classe` (
  `num`           VARCHAR(20) NOT NULL,
  `classe`        VARCHAR(10) NOT NULL,
  `conta_credito` VARCHAR(40) NULL,
  `conta_debito`  VARCHAR(40) NULL,
  `data`          DATE        NULL,
  `id_origem`     INT         NULL,
  KEY (`num`, `classe`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Meta de Redução Mensal (frmMetaDesconto): a unit's reference and measured consumption of the billing month
-- (mesano yyyyMM).
CREATE TABLE IF NOT EXISTS `meta_desconto` (
  `mesano`                    INT           NOT NULL,
  `zona`                      VARCHAR(10)   NOT NULL,
  `livro`                     VARCHAR(10)   NOT NULL,
  `conta`                     VARCHAR(10)   NOT NULL,
  `cons_id`                   INT           NULL,
  `unid_id`                   INT           NULL,
  `grupo`                     VARCHAR(1)    NULL,
  `classe`                    VARCHAR(10)   NULL,
  `ocorrencia`                VARCHAR(10)   NULL,
  `data_ligacao`              DATE          NULL,
  `consumo_referencia`        DECIMAL(15,2) NULL,
  `dias_referencia`           INT           NULL,
  `consumo_referencia_propor` DECIMAL(15,2) NULL,
  `consumo_apurado`           DECIMAL(15,2) NULL,
  `dias_apurado`              INT           NULL,
  `consumo_apurado_propor`    DECIMAL(15,2) NULL,
  `meta_reducao_mensal`       DECIMAL(10,4) NULL,
  `reducao_mensal_apurada`    DECIMAL(10,4) NULL,
  `participa`                 VARCHAR(1)    NULL,
  KEY (`mesano`, `zona`, `livro`, `conta`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The reading occurrences (code, description, bill by the average) as the readings book and the photo gallery
-- name them: the register `ocorrencia` (552_cadastros_ns.sql).
CREATE OR REPLACE VIEW `ocorrencias` AS SELECT `cod`, `descricao`, `media` FROM `ocorrencia`;
