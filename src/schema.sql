CREATE DATABASE IF NOT EXISTS assiduidade;
CREATE USER IF NOT EXISTS relatorios IDENTIFIED BY 'relatorios';
GRANT SELECT ON assiduidade.* TO relatorios;
USE assiduidade;
CREATE TABLE IF NOT EXISTS sisConfiguracaoGeral (Codigo INT PRIMARY KEY, NomeEmpresa VARCHAR(100), ImprimirLogo INT);
CREATE TABLE IF NOT EXISTS CabecalhosRodapes (Codigo INT PRIMARY KEY, ObjectoStream LONGBLOB);
-- Ocultar: -1 hidden, 0 shown.
CREATE TABLE IF NOT EXISTS OpcoesCampos (Opcao INT, Campo VARCHAR(50), Ocultar INT);
CREATE TABLE IF NOT EXISTS OpcoesCamposPessoal (Opcao INT, Campo VARCHAR(50), NumeroEmpregado INT, Ocultar INT);
INSERT IGNORE INTO sisConfiguracaoGeral VALUES (1, 'Empresa Exemplo, Lda.', 2);
