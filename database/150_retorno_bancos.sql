-- The bank return service and the bank write-offs (003_dalmeraUtil): the settings they read beside the bank
-- settings of 100_bancos.sql, the logs of the service runs (log_servicos; the runs are `servicos`, 552_cadastros_ns.sql)
-- and the refunds (devolucao). Re-runnable.
USE `fatf_pritavex`;
REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`, `acesso`) VALUES
  ('BANCOS.PIX', 'String', 'SICOOB;BANCO DO BRASIL;CAIXA ECONOMICA', 'SICOOB;BANCO DO BRASIL;CAIXA ECONOMICA', 'Bancos do serviço de retorno, separados por ;', 1),
  ('arrecadacao.automatico.sicoob.sleep', 'String', '0', '0', 'Espera em ms entre chamadas à API do Sicoob', 1),
  ('arrecadacao.automatico.caixaeconomica.sleep', 'String', '0', '0', 'Espera em ms entre chamadas à API da Caixa', 1),
  ('arrecadacao.automatico.sicoob', 'String', 'S', 'S', 'Baixa no Sicoob os títulos de fatura substituta liquidada', 1),
  ('arrecadacao.automatico.bancodobrasil', 'String', 'S', 'S', 'Baixa no Banco do Brasil os títulos de fatura substituta liquidada', 1),
  ('arrecadacao.automatico.caixaeconomica', 'String', 'S', 'S', 'Baixa na Caixa os títulos de fatura substituta liquidada', 1);

DROP TABLE IF EXISTS `log_servicos`;
CREATE TABLE `log_servicos` (
  `id`        INT          NOT NULL AUTO_INCREMENT,
  `idservico` INT          NOT NULL,
  `nome`      VARCHAR(255) NULL,
  `data`      DATETIME     NULL,
  `tarefa`    MEDIUMTEXT   NULL,
  `erro`      TEXT         NULL,
  PRIMARY KEY (`id`),
  KEY (`idservico`, `data`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `devolucao`;
CREATE TABLE `devolucao` (
  `regnum`   INT           NOT NULL AUTO_INCREMENT,
  `nf`       DOUBLE        NOT NULL,
  `mesano`   VARCHAR(7)    NOT NULL,
  `zona`     VARCHAR(10)   NULL,
  `livro`    VARCHAR(10)   NULL,
  `conta`    VARCHAR(10)   NULL,
  `ta`       VARCHAR(10)   NULL,
  `dataemis` DATETIME      NULL,
  `valor`    DECIMAL(15,2) NULL,
  `banarrec` INT           NULL,
  `pagto`    DATE          NULL,
  `vecto`    DATE          NULL,
  `datadevol` DATE         NULL,
  `estado`   VARCHAR(1)    NULL,
  `impressao` VARCHAR(1)   NULL,
  `tipo_pgto` INT          NULL,
  PRIMARY KEY (`regnum`),
  KEY (`nf`, `mesano`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
