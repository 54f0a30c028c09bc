-- The e-mail settings (configuracoes rows, as frmConfiguracaoEmail writes them) point the program's SMTP
-- sending at the loopback sink of stubs/SmtpSink (127.0.0.1:2525, no TLS; it takes any login).
USE `fatf_pritavex`;
REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`, `acesso`) VALUES
  ('email.Autentificacao',           'String',  'SMTP',                        'SMTP',                        'Tipo da Autentificação do Servidor de E-mail.', 0),
  ('email.ServidorSMTP',             'String',  '127.0.0.1',                   '127.0.0.1',                   'Servidor SMTP.', 0),
  ('email.PortaSMTP',                'String',  '2525',                        '2525',                        'Porta SMTP.', 0),
  ('porta.smtp.email',               'String',  '2525',                        '2525',                        'Porta SMTP.', 0),
  ('email.SSL',                      'Boolean', 'False',                       'False',                       'Usa protocolo SSL para Autentificação.', 0),
  ('email.Endereco',                 'String',  'enviafatura@empresa.example', 'enviafatura@empresa.example', 'E-mail para envio de faturas.', 0),
  ('email.UsarUsuarioAutentificacao','Boolean', 'False',                       'False',                       'Usa um usuario para autentificação.', 0),
  ('email.Usuario',                  'String',  'enviafatura@empresa.example', 'enviafatura@empresa.example', 'Usuário para autentificação.', 0),
  ('email.Senha',                    'String',  'SENHA_PADRAO',                'SENHA_PADRAO',                'Senha do e-mail para envio de faturas.', 0),
  ('email.Teste',                    'String',  'teste@usuario.example',       'teste@usuario.example',       'E-mail para envio de e-mail de teste.', 0);
