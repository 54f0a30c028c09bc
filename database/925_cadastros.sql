-- 925: rows the registers of Cadastros read and no screen of the menu writes.
USE `fatf_pritavex`;

-- The states (IBGE codes), which the address registers and the address picker start from.
REPLACE INTO `uf` (`codnum`, `uf`, `cod`, `descr`) VALUES
  (11, 'RO', '11', 'Rondônia'),
  (12, 'AC', '12', 'Acre'),
  (13, 'AM', '13', 'Amazonas'),
  (14, 'RR', '14', 'Roraima'),
  (15, 'PA', '15', 'Pará'),
  (16, 'AP', '16', 'Amapá'),
  (17, 'TO', '17', 'Tocantins'),
  (21, 'MA', '21', 'Maranhão'),
  (22, 'PI', '22', 'Piauí'),
  (23, 'CE', '23', 'Ceará'),
  (24, 'RN', '24', 'Rio Grande do Norte'),
  (25, 'PB', '25', 'Paraíba'),
  (26, 'PE', '26', 'Pernambuco'),
  (27, 'AL', '27', 'Alagoas'),
  (28, 'SE', '28', 'Sergipe'),
  (29, 'BA', '29', 'Bahia'),
  (31, 'MG', '31', 'Minas Gerais'),
  (32, 'ES', '32', 'Espírito Santo'),
  (33, 'RJ', '33', 'Rio de Janeiro'),
  (35, 'SP', '35', 'São Paulo'),
  (41, 'PR', '41', 'Paraná'),
  (42, 'SC', '42', 'Santa Catarina'),
  (43, 'RS', '43', 'Rio Grande do Sul'),
  (50, 'MS', '50', 'Mato Grosso do Sul'),
  (51, 'MT', '51', 'Mato Grosso'),
  (52, 'GO', '52', 'Goiás'),
  (53, 'DF', '53', 'Distrito Federal');

-- The meters' situations the code names by number (a new meter starts in 7, frmCadastroMedidores.SalvarLimpar.vb; the
-- import maps S, V and R to 6, 7 and 8, frmImportaMelreLia.NovosMedidores.vb).
REPLACE INTO `situacao` (`id`, `descricao`, `situacao`) VALUES (6, 'SUCATEADO', 'Ativo'), (7, 'DEVOLVIDO', 'Ativo'), (8, 'RESERVA', 'Ativo');

-- The electrical sets (conjuntos) a unit belongs to (Unidades Consumidoras lists them).
REPLACE INTO `conjunto` (`id_conjunto`, `nome`, `codigo`, `descricao`) VALUES
  (1, 'CONJUNTO PRITAVEX', '10001', 'Conjunto elétrico da sede'),
  (2, 'CONJUNTO RURAL', '10002', 'Conjunto elétrico rural');

-- Two transformers (Medição > Medidor picks one; Imprime Ficha U.C.B.T. prints the units of a range of them).
REPLACE INTO `transformador` (`id`, `descricao`, `situacao`, `idusuarios`) VALUES
  (1, 'TRAFO 01 - 75 kVA', 'Ativo', 900),
  (2, 'TRAFO 02 - 112,5 kVA', 'Ativo', 900);

-- The seeded units as the metering register sees them (repositorioUCFaturamento keeps the register's new units there).
DELETE FROM `unidade_consumidora` WHERE `unid_id` IN (SELECT `id` FROM `uc_faturamento`);
INSERT INTO `unidade_consumidora` (`unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `nome`, `situacao`, `idmedidor`)
  SELECT `id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `nome`, `situacao`, `idmedidor` FROM `uc_faturamento`;

-- Consulta Alterações names each audit view by its table's comment (frmVisAuditoriaTabelas.PegaComentarioTabela).
ALTER TABLE `consum` COMMENT = 'Consumidores';
ALTER TABLE `uc_faturamento` COMMENT = 'Unidades Consumidoras';
