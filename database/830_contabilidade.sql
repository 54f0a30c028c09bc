-- The accounting system's journal (database of integracao.bd.contab, ctb_pritavex), as Exporta Contabilidade
-- (frmExportaContabilidade) writes it: the month's batch (`lote`, status A open, F closed), one journal entry a line
-- (`diario`) and its account line (`diario_det`, id_diario the entry's id); the month's balance of an account (`saldo`,
-- tipo R), which the Recebimentos report reads for its accounting summary. Re-runnable.
USE `ctb_pritavex`;

CREATE TABLE IF NOT EXISTS `lote` (
  `id`                INT          NOT NULL AUTO_INCREMENT,
  `id_string`         VARCHAR(20)  NULL,
  `descricao`         VARCHAR(100) NULL,
  `anomes`            INT          NULL,
  `status`            CHAR(1)      NULL,
  `tipo`              CHAR(1)      NULL,
  `ativo`             TINYINT      NULL,
  `id_usuario`        INT          NULL,
  `data_hora_usuario` DATETIME     NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `diario` (
  `id`                INT          NOT NULL AUTO_INCREMENT,
  `data`              DATE         NULL,
  `tipo`              CHAR(1)      NULL,
  `partida`           CHAR(1)      NULL,
  `anomes`            INT          NULL,
  `id_lote`           INT          NULL,
  `id_string_lote`    VARCHAR(40)  NULL,
  `descricao_lote`    VARCHAR(100) NULL,
  `conciliado`        TINYINT      NULL,
  `obs`               VARCHAR(255) NULL,
  `id_origem`         INT          NULL,
  `descricao_origem`  VARCHAR(20)  NULL,
  `string_origem`     VARCHAR(20)  NULL,
  `id_usuario`        INT          NULL,
  `nome_usuario`      VARCHAR(100) NULL,
  `data_hora_usuario` DATETIME     NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `diario_det` (
  `id`                         INT           NOT NULL AUTO_INCREMENT,
  `id_diario`                  INT           NULL,
  `id_conta`                   INT           NULL,
  `descricao_conta`            VARCHAR(100)  NULL,
  `conta_formatada`            VARCHAR(30)   NULL,
  `valor`                      DECIMAL(15,2) NULL,
  `id_historico_padrao`        INT           NULL,
  `descricao_historico_padrao` VARCHAR(100)  NULL,
  `deb_cred`                   CHAR(1)       NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `saldo` (
  `id`              INT           NOT NULL AUTO_INCREMENT,
  `anomes`          INT           NULL,
  `conta_formatada` VARCHAR(30)   NULL,
  `tipo`            CHAR(1)       NULL,
  `saldo_atual`     DECIMAL(15,2) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
