-- Stand-in for the application's annual overtime data: sample rows in the layout that the report reads.
-- Hours are DATETIME (days since 1899-12-30) or DOUBLE (days); SinalA and Sinal are the signs of SaldoAnterior and Saldo.
USE assiduidade;
DROP TABLE IF EXISTS ExtrasAnuais;
CREATE TABLE ExtrasAnuais (Empregado INT, CentroCusto VARCHAR(20), Ano INT, SaldoInicial DOUBLE, SaldoAnterior DATETIME,
 `1` DATETIME DEFAULT '1899-12-30', `2` DATETIME DEFAULT '1899-12-30', `3` DATETIME DEFAULT '1899-12-30', `4` DATETIME DEFAULT '1899-12-30', `5` DATETIME DEFAULT '1899-12-30', `6` DATETIME DEFAULT '1899-12-30',
 `7` DATETIME DEFAULT '1899-12-30', `8` DATETIME DEFAULT '1899-12-30', `9` DATETIME DEFAULT '1899-12-30', `10` DATETIME DEFAULT '1899-12-30', `11` DATETIME DEFAULT '1899-12-30', `12` DATETIME DEFAULT '1899-12-30', Total DATETIME,
 `101` DOUBLE DEFAULT 0, `201` DOUBLE DEFAULT 0, `301` DOUBLE DEFAULT 0, `401` DOUBLE DEFAULT 0, `501` DOUBLE DEFAULT 0, `601` DOUBLE DEFAULT 0,
 `701` DOUBLE DEFAULT 0, `801` DOUBLE DEFAULT 0, `901` DOUBLE DEFAULT 0, `1001` DOUBLE DEFAULT 0, `1101` DOUBLE DEFAULT 0, `1201` DOUBLE DEFAULT 0,
 TotalExtras DOUBLE, TotalCompensado DOUBLE, Pagas DOUBLE, Valor DOUBLE, Saldo DATETIME, SinalA INT, Sinal INT);
INSERT INTO ExtrasAnuais (Empregado, CentroCusto, Ano, SaldoInicial, SaldoAnterior, `1`, `2`, Total, `101`, `201`, TotalExtras, TotalCompensado, Pagas, Valor, Saldo, SinalA, Sinal) VALUES
 (1, 'CC01', 2026, -0.25, '1899-12-30 02:00', '1899-12-31 02:15', '1899-12-30 08:30', '1899-12-31 10:45', 0.5, -0.125, 0.375, 0.25, 0.125, 1.5, '1899-12-30 03:00', -1, -1),
 (2, 'CC02', 2026, 0.5, '1899-12-30 01:00', '1899-12-30 04:00', DEFAULT, '1899-12-30 04:00', 0.25, 0, 0.25, 0, 0, 0, '1899-12-30', 1, -1);
