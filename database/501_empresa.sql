-- The company of the billing database (repositorioEmpresa): name, address and the logo the screens and
-- reports print (here a plain white 32x32 PNG). One row: boletos take the company's CEP when the table holds exactly one.
USE `fatf_pritavex`;

DROP TABLE IF EXISTS `empresa`;
CREATE TABLE `empresa` (
  `codigo`         INT          NOT NULL AUTO_INCREMENT,
  `nome`           VARCHAR(100) NOT NULL DEFAULT '',
  `sigla`          VARCHAR(20)  NULL,
  `cnpj`           VARCHAR(18)  NULL,
  `insc`           VARCHAR(20)  NULL,
  `endereco`       VARCHAR(150) NULL,
  `numero`         VARCHAR(10)  NULL,
  `bairro`         VARCHAR(60)  NULL,
  `municipio`      VARCHAR(60)  NULL,
  `municipio_ibge` VARCHAR(7)   NULL,
  `uf`             VARCHAR(2)   NULL,
  `uf_ibge`        VARCHAR(2)   NULL,
  `cep`            VARCHAR(9)   NULL,
  `fone`           VARCHAR(20)  NULL,
  `fone2`          VARCHAR(20)  NULL,
  `website`        VARCHAR(100) NULL,
  `logotipo`       LONGBLOB     NULL,
  PRIMARY KEY (`codigo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT INTO `empresa` (`codigo`, `nome`, `sigla`, `cnpj`, `endereco`, `numero`, `bairro`, `municipio`, `municipio_ibge`, `uf`, `uf_ibge`, `cep`, `logotipo`)
VALUES (1, 'PRITAVEX ENERGIA', 'PRITAVEX', '00.000.000/0001-00', 'RUA PRINCIPAL', '100', 'CENTRO', 'PRITAVEX', '3500000', 'SP', '35', '13000000', 0x89504e470d0a1a0a0000000d4948445200000020000000200802000000fc18eda3000000264944415478daedcd310d00000c03a0fa37ddaad8b1040c901e8b402010080402814020f8120c8b55f4a6db08713d0000000049454e44ae426082);
