-- Rows that settlements, reports and exports read and that no screen of theirs writes. Re-runnable.
USE `fatf_pritavex`;

-- The banks that the bank settings (100_bancos.sql) and the bank stand-in serve, besides Sicoob (756) and Caixa (104)
-- of 710_utilapi.sql, as Cadastros > Auxiliares > Bancos saves a bank with no debit: 003's returns and write-offs
-- record the row's ban_id as the paying bank (classGlobalRetornoBanco.CarregaDadosBanco by its number).
REPLACE INTO `bancos` (`ban_id`, `nrbco`, `nmbco`, `tpmovto`, `grupo`, `ativo`) VALUES
  (1, '001', 'BANCO DO BRASIL', 'N', 'G', 'S'),
  (237, '237', 'BRADESCO', 'N', 'G', 'S');

-- The item codes of the seeded invoices (710_utilapi.sql, 720_teste_funcoes.sql, 850_servico_faturas.sql), which
-- Recebimentos 9.8 (Antigo) wants registered, and the classes 0301 (the invoice's tipouc in the last two digits) that
-- Serviços Taxados lists: it takes the eighth for residential ("Residencial Por KWh"); 03 is the public lighting that
-- billing also writes as an item.
INSERT INTO `codigos` (`num`, `descri`) VALUES
  ('0302010009', 'CONSUMO KWH'), ('9902010010', 'ENERGIA ELETRICA'), ('0302010016', 'DEMANDA CONTRATADA KW'),
  ('0302010008', 'CONSUMO MEDIDO KWH'), ('030201009', 'CONSUMO FATURADO KWH'), ('030202009', 'CONSUMO FATURADO'),
  ('0302010080', 'CONSUMO LIDO KWH'), ('0302020080', 'ENERGIA CONSUMIDA'), ('0302010090', 'CONSUMO FATURADO KWH'),
  ('0302020090', 'CONSUMO FATURADO'), ('0302020009', 'TOTAL FORNECIMENTO'),
  ('0301000001', 'CLASSE 01'), ('0301000002', 'CLASSE 02'), ('0301000003', 'ILUMINAÇÃO PÚBLICA'), ('0301000004', 'CLASSE 04'),
  ('0301000005', 'CLASSE 05'), ('0301000006', 'CLASSE 06'), ('0301000007', 'CLASSE 07'), ('0301000008', 'RESIDENCIAL');

-- SIASE (frmGerarDadosSiase): the header's names of the 130 fields of a line, in order, as the code names what it
-- writes in each (fields it leaves unnamed: CAMPO_nnn).
INSERT IGNORE INTO `siase_campos` (`nr_ord_campo`, `nm_campo`) VALUES
  (1, 'TIPO_REGISTRO'), (2, 'TIPO_CONSUMIDOR'), (3, 'SUBCLASSE'), (4, 'MODALIDADE_TARIFARIA'), (5, 'TIPO_CLASSE'),
  (6, 'CLASS_MGR'), (7, 'GRUPO_TENSAO'), (8, 'DATA_EMISSAO'), (9, 'DATA_VENCIMENTO'), (10, 'DATA_LEITURA_ATUAL'),
  (11, 'DATA_LEITURA_ANTERIOR'), (12, 'DATA_LIGACAO'), (13, 'DATA_DESLIGAMENTO'), (14, 'DATA_INICIO_BENEFICIO'),
  (15, 'DATA_FIM_BENEFICIO'), (16, 'OBSERVACAO'), (17, 'MES_REFERENCIA'), (18, 'UNIDADE_CONSUMIDORA'), (19, 'NOME'),
  (20, 'TIPO_PESSOA'), (21, 'CPF_CNPJ'), (22, 'SEXO'), (23, 'ENDERECO'), (24, 'CEP'), (25, 'LOCALIZACAO'),
  (26, 'MUNICIPIO_IBGE'), (27, 'NUMERO_NOTA'), (28, 'CNAE'), (29, 'NIS'), (30, 'CODIGO_FAMILIAR'), (31, 'ASSOCIADO'),
  (32, 'NB_BPC'), (33, 'NUMERO_MEDIDOR'), (40, 'CONS_PONTA_TE'), (41, 'CONS_FORA_PONTA_TE'), (47, 'CONS_PONTA_TU'),
  (48, 'CONS_FORA_PONTA_TU'), (50, 'CONS_GERAL'), (53, 'CONS_IRRIGACAO'), (54, 'MICRO_GERACAO'), (64, 'TAXAS'),
  (65, 'VALOR_PAGAMENTO'), (67, 'PDD'), (68, 'PDT'), (70, 'PDQ'), (71, 'ILUMINACAO_PUBLICA'), (84, 'KWH_REGISTRADO'),
  (120, 'SERVICO_MENS'), (121, 'CRED_UGER');
INSERT IGNORE INTO `siase_campos` (`nr_ord_campo`, `nm_campo`) SELECT `seq`, CONCAT('CAMPO_', LPAD(`seq`, 3, '0')) FROM `seq_1_to_130`;

-- Inadimplência's XML (frmRelInadimplencia.ExportaXML): one indicator a class of the screen's grid (its first column)
-- and a month it ticks at the start (its header NN(%)), the sigla INAD + class + month; kept when already set up.
INSERT INTO `inadimplencia_cod_xml` (`sigla`, `linha`, `coluna`)
SELECT CONCAT('INAD', `c`.`sigla`, `m`.`mes`), `c`.`linha`, CONCAT(`m`.`mes`, '(%)')
  FROM (SELECT 1 `o`, 'RES' `sigla`, 'RESIDENCIAL TOTAL' `linha` UNION ALL SELECT 2, 'RBR', 'RESIDENCIAL BAIXA RENDA'
        UNION ALL SELECT 3, 'RNO', 'RESIDENCIAL NORMAL' UNION ALL SELECT 4, 'IND', 'INDUSTRIAL' UNION ALL SELECT 5, 'COM', 'COMERCIAL'
        UNION ALL SELECT 6, 'RUR', 'RURAL' UNION ALL SELECT 7, 'PPU', 'PODER PÚBLICO' UNION ALL SELECT 8, 'IPU', 'ILUMINAÇÃO PÚBLICA'
        UNION ALL SELECT 9, 'SPU', 'SERVIÇO PÚBLICO' UNION ALL SELECT 10, 'CPR', 'CONSUMO PRÓPRIO' UNION ALL SELECT 11, 'TOT', 'TOTAL') `c`
  JOIN (SELECT '01' `mes` UNION ALL SELECT '03' UNION ALL SELECT '06' UNION ALL SELECT '12' UNION ALL SELECT '18'
        UNION ALL SELECT '21' UNION ALL SELECT '24') `m`
 WHERE NOT EXISTS (SELECT 1 FROM `inadimplencia_cod_xml`)
 ORDER BY `c`.`o`, `m`.`mes`;
