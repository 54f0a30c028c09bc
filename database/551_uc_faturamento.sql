-- The consumers (consum) that the invoice queries of issue 14 join, created here only when no other file made them.
-- The billing units (uc_faturamento) are made whole by 600_uc_faturamento.sql.
USE `fatf_pritavex`;

CREATE TABLE IF NOT EXISTS `consum` (
  `consreg`      INT          NOT NULL,
  `nome`         VARCHAR(100) NULL,
  `cgc`          VARCHAR(20)  NULL,
  `cpf_cnpj`     VARCHAR(20)  NULL,
  `insc`         VARCHAR(20)  NULL,
  `rg`           VARCHAR(20)  NULL,
  `uf`           VARCHAR(2)   NULL,
  `cep`          VARCHAR(10)  NULL,
  `nome_conjuge` VARCHAR(100) NULL,
  `matricula`    VARCHAR(20)  NULL,
  `email`        VARCHAR(100) NULL,
  PRIMARY KEY (`consreg`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
