-- Meter installations (repositorioMedidoresUnidadeConsumidora) and micro-generation: the units a generator
-- shares its energy with (repositorioMicrogeracaoDistribuida) and the tax office agreements (repositorioMicrogeracaoConvenioSefaz).
USE `fatf_pritavex`;

DROP TABLE IF EXISTS `medidores_unidade_consumidora`;
CREATE TABLE `medidores_unidade_consumidora` (
  `idmedidor` INT NULL,
  `idunidade_consumidora` INT NULL,
  `idsituacao` INT NULL,
  `situacao` VARCHAR(100) NULL,
  `idusuarios` INT NULL,
  `lancamento` DATETIME NULL,
  `observacao` VARCHAR(100) NULL,
  `os_id` INT NULL,
  `os_protocolo` VARCHAR(100) NULL,
  KEY `ix_muc_medidor` (`idmedidor`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `microgeracao_distribuida`;
CREATE TABLE `microgeracao_distribuida` (
  `cons_id` INT NULL,
  `unid_id` INT NULL,
  `cons_id_d` VARCHAR(100) NULL,
  `valor` DECIMAL(17,4) NULL,
  `unid_id_d` VARCHAR(100) NULL,
  `livro_d` VARCHAR(100) NULL,
  `grupo_d` VARCHAR(100) NULL,
  `sequencia_d` VARCHAR(100) NULL,
  `zona_d` VARCHAR(100) NULL,
  `descricao_classe_d` VARCHAR(100) NULL,
  `id_classe_d` INT NULL,
  `conta_d` VARCHAR(100) NULL,
  `supridora` VARCHAR(100) NULL,
  `nome_d` VARCHAR(100) NULL,
  `grupo` VARCHAR(100) NULL,
  `id_classe` INT NULL,
  `livro` VARCHAR(100) NULL,
  `conta` VARCHAR(100) NULL,
  `zona` VARCHAR(100) NULL,
  `nome` VARCHAR(100) NULL,
  `descricao_classe` VARCHAR(100) NULL,
  `fatura_complementar` VARCHAR(100) NULL,
  KEY `ix_mgd_unidade` (`cons_id`, `unid_id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `micro_geracao_convenio_sefaz`;
CREATE TABLE `micro_geracao_convenio_sefaz` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `livro` VARCHAR(100) NULL,
  `unidade_consumidora_sefaz` VARCHAR(100) NULL,
  `data_pedido` DATETIME NULL,
  `vigencia_fim` VARCHAR(100) NULL,
  `ativo` VARCHAR(100) NULL,
  `grupo` VARCHAR(100) NULL,
  `vigencia_inicio` VARCHAR(100) NULL,
  `zona` VARCHAR(100) NULL,
  `numero_concessao` VARCHAR(100) NULL,
  `numero_beneficio` VARCHAR(100) NULL,
  `conta` VARCHAR(100) NULL,
  `unid_id` INT NULL,
  `idusuarios` INT NULL,
  `nome` VARCHAR(100) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

