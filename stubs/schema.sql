-- Tables of the stand-ins in stubs/ (MariaDB), with the one user that the start command logs in.
CREATE TABLE IF NOT EXISTS USUARIO (
  usuCodigo VARCHAR(30) PRIMARY KEY, usuNome VARCHAR(100), usuNivel INT, usuCodEmpresa VARCHAR(10),
  usuEmail VARCHAR(100), usuAdmAtualizacoes INT DEFAULT 0,
  usuUltAcesso DATETIME NULL, usuUltEstacao INT NULL, usuTentativas INT NULL);
CREATE TABLE IF NOT EXISTS SESSAO (
  sesCodigo INT AUTO_INCREMENT PRIMARY KEY, sesUsuario VARCHAR(30), sesEstacao INT,
  sesConfirmaEnc INT, sesInicio DATETIME, sesFim DATETIME NULL);
CREATE TABLE IF NOT EXISTS MODULO (modNro INT PRIMARY KEY, modNome VARCHAR(60), modExec VARCHAR(100), modOpcional INT);
CREATE TABLE IF NOT EXISTS ACESSO_MODULO (acmUsuario VARCHAR(30), acmModulo INT, PRIMARY KEY (acmUsuario, acmModulo));
CREATE TABLE IF NOT EXISTS OPCAO_MODULO (opmModulo INT, opmOpcao INT, opmValor VARCHAR(100), PRIMARY KEY (opmModulo, opmOpcao));
CREATE TABLE IF NOT EXISTS PARAM_GEF (pgfNro INT PRIMARY KEY, pgfValor VARCHAR(100));
CREATE TABLE IF NOT EXISTS PARAM_ESOCIAL (pseNro INT PRIMARY KEY, pseValor VARCHAR(100));
CREATE TABLE IF NOT EXISTS SISTEMA (sisInicializado INT);
CREATE TABLE IF NOT EXISTS MENSAGEM (msgNro INT PRIMARY KEY, msgTexto VARCHAR(255));
CREATE TABLE IF NOT EXISTS AVISO_SISTEMA (avsCodigo INT AUTO_INCREMENT PRIMARY KEY, avsDescricao VARCHAR(255), avsVisto INT DEFAULT 0);
CREATE TABLE IF NOT EXISTS AUDITORIA (audCodigo INT AUTO_INCREMENT PRIMARY KEY, audUsuario VARCHAR(30), audEstacao INT, audDataHora DATETIME, audTexto VARCHAR(255));
CREATE TABLE IF NOT EXISTS ESTACAO_LOGOUT (elgEstacao INT, elgDataHora DATETIME);
CREATE TABLE IF NOT EXISTS EMAIL_FILA (
  emfCodigo INT AUTO_INCREMENT PRIMARY KEY, emfEmpresa VARCHAR(10), emfEstacao INT, emfNomeEmpresa VARCHAR(100),
  emfPara VARCHAR(100), emfAssunto VARCHAR(255), emfCorpo TEXT, emfPrioridade INT, emfHtml INT, emfDataHora DATETIME);

INSERT IGNORE INTO USUARIO (usuCodigo, usuNome, usuNivel, usuCodEmpresa, usuEmail) VALUES ('ADMIN', 'Administrador', 9, '1', 'admin@localhost');
INSERT IGNORE INTO MODULO VALUES
  (1, 'Orçamento de Pessoal 8.0', 'bin\\CRAVC80.exe', 1), (2, 'Avaliação de Desempenho 8.0', 'bin\\CRADC80.exe', 1),
  (3, 'Benefícios Flexíveis 8.0', 'bin\\CRBEN80.exe', 1), (4, 'Cadastros Gerais 8.0', 'bin\\CRCAD80.exe', 0),
  (5, 'Cargos, Salários e Benefícios Básicos 8.0', 'bin\\CRCSB80.exe', 0), (6, 'Contabilização e Rateio 8.0', 'bin\\CRCTB80.exe', 0),
  (7, 'Currículos 8.0', 'bin\\CRCRL80.exe', 1), (8, 'Gerador de Relatórios 8.0', 'bin\\CRGRL80.exe', 0),
  (9, 'Gerenciador de Regras 8.0', 'bin\\CRLDR80.exe', 0), (10, 'Gerenciador do Sistema 8.0', 'bin\\CRMGR80.exe', 0),
  (11, 'Processos Judiciais 8.0', 'bin\\CRJUD80.exe', 1), (12, 'Processos Legais 8.0', 'bin\\PrvSoc80_3000.exe', 0),
  (13, 'Registros de Pessoal 8.0', 'bin\\CRPES80.exe', 0), (15, 'Remuneração 8.0', 'bin\\CRREM80.exe', 0),
  (16, 'Rotinas Anuais e Especiais 8.0', 'bin\\CRROT80.exe', 0), (17, 'Recrutamento e Seleção 8.0', 'bin\\CRRES80.exe', 1),
  (18, 'Treinamentos 8.0', 'bin\\CRTRN80.exe', 1), (19, 'Saúde Ocupacional 8.0', 'bin\\CRSAU80.exe', 1),
  (20, 'Ponto Eletrônico 8.0', 'bin\\CRPTO80.exe', 1), (21, 'Indicadores de RH 8.0', 'bin\\CRIND80.exe', 1);
INSERT IGNORE INTO ACESSO_MODULO SELECT 'ADMIN', modNro FROM MODULO;
INSERT INTO SISTEMA SELECT 1 FROM DUAL WHERE NOT EXISTS (SELECT * FROM SISTEMA);
INSERT IGNORE INTO MENSAGEM VALUES (23, 'O sistema não foi inicializado. Inicialize-o pelo Gerenciador do Sistema.');
