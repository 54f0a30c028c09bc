-- Meters (repositorioMedidores).
USE `fatf_pritavex`;

DROP TABLE IF EXISTS `medidores`;
CREATE TABLE `medidores` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `idbobina_corrente` INT NULL,
  `iddisjuntor` INT NULL,
  `idtipo_fases` INT NULL,
  `idtipo_grandeza_medida` INT NULL,
  `idtipo_medidor` INT NULL,
  `fase_ligacao` VARCHAR(100) NULL,
  `idbobina_tensao` INT NULL,
  `modelo` VARCHAR(100) NULL,
  `idfabricantes` INT NULL,
  `idtransformador` INT NULL,
  `numero_digitos` INT NULL,
  `numero` VARCHAR(100) NULL,
  `idtipo_padrao_medicao` INT NULL,
  `const_kw` DECIMAL(17,4) NULL,
  `const_kvarh` DECIMAL(17,4) NULL,
  `idsituacao` INT NULL,
  `const_kvarh_fp` DECIMAL(17,4) NULL,
  `const_kvarh_p` DECIMAL(17,4) NULL,
  `const_kw_fp` DECIMAL(17,4) NULL,
  `idusuarios` INT NULL,
  `const_kw_p` DECIMAL(17,4) NULL,
  `const_kwh` DECIMAL(17,4) NULL,
  `situacao` VARCHAR(100) NULL,
  `const_kwh_fp` DECIMAL(17,4) NULL,
  `fabricacao` DATETIME NULL,
  `const_kwh_p` DECIMAL(17,4) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

