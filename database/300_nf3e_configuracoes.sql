-- NF3e settings that the NF3e screens read with GetConfig and that the "ide" query of BuscaDadosNF3e joins:
-- the environment (1 produção, 2 homologação: this machine sends to the authorization stand-in) and the series.
USE `fatf_pritavex`;
REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`, `acesso`) VALUES
  ('nf3e.tipo.ambiente', 'String', '2', '2', 'NF3e: ambiente (1 produção, 2 homologação)', 1),
  ('nf3e.serie',         'String', '1', '1', 'NF3e: série', 1);
