-- The registers the readings and billing screens need to run: the reading occurrences that Caderno de
-- Leitura lists (frmLeituraManual selects the first of each list on opening) and the month close and reports read;
-- MEDIA 1: the reading is replaced by the average.
USE `fatf_pritavex`;

INSERT IGNORE INTO `ocorrencia` (`cod`, `descricao`, `media`) VALUES
  ('1', 'LEITURA NORMAL', 0),
  ('2', 'CASA FECHADA', 1),
  ('3', 'MEDIDOR PARADO', 1),
  ('4', 'ACESSO IMPEDIDO', 1);
