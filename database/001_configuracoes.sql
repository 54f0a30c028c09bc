-- The configuration table that GetConfig / SetConfig and the configuration editor read and write
-- (repositorioConfiguracoes): one row a key; tipo tells GetConfig how to convert valor
-- ("String", "Número Inteiro", "Número Real", "Boolean"). The billing database holds it.
USE `fatf_pritavex`;
DROP TABLE IF EXISTS `configuracoes`;
CREATE TABLE `configuracoes` (
  `nome`         VARCHAR(255) NOT NULL,
  `tipo`         VARCHAR(50)  NOT NULL DEFAULT 'String',
  `valor`        TEXT,
  `valor_padrao` TEXT,
  `descricao`    TEXT,
  `acesso`       INT          NOT NULL DEFAULT 0,
  PRIMARY KEY (`nome`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The databases of the other systems, as the screens read them (integracao.bd.*, banco.*).
INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`, `acesso`) VALUES
  ('integracao.bd.fatwin',  'String', 'fatf_pritavex',     'fatf_pritavex',     'Banco de dados do faturamento', 1),
  ('integracao.bd.lc',      'String', 'solvilio_pritavex', 'solvilio_pritavex', 'Banco de dados do Link Center', 1),
  ('banco.comercial.lc',    'String', 'solvilio_pritavex', 'solvilio_pritavex', 'Banco comercial do Link Center', 1),
  ('banco.medicao.lc',      'String', 'medicaopritavex',   'medicaopritavex',   'Banco de medição do Link Center', 1),
  ('integracao.bd.medicao', 'String', 'medicaopritavex',   'medicaopritavex',   'Banco de dados da medição', 1),
  ('integracao.bd.contab',  'String', 'ctb_pritavex',      'ctb_pritavex',      'Banco de dados da contabilidade', 1);
