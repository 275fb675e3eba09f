-- Birds over three generations (grandparents, parents, chicks), one of each kind of exit, two with no sex or dates, most of a page of stolen birds, clutches (MAE02 has more than a page of them) and sales notes.
INSERT INTO plantel (anilha, nome, sexo, dt_nascimento, pai_anilha, pai_nome, mae_anilha, mae_nome, adquirido_data, adquirido_nome, cedido_data, cedido_nome, saida_data, saida_motivo, seg) VALUES
 ('AVP01', 'Avô Paterno', 'M', '2021-01-10 00:00:00', 'BIS01', 'Bisavô Um', '', '', '2021-06-01 00:00:00', 'Criatório Sol', NULL, '', NULL, '', 'A1'),
 ('AVP02', 'Avó Paterna', 'F', '2021-02-11 00:00:00', '', '', '', '', NULL, '', NULL, '', NULL, '', 'A1'),
 ('AVM01', 'Avô Materno', 'M', '2021-03-12 00:00:00', '', '', '', '', NULL, '', '2023-08-01 00:00:00', 'João Silva', NULL, '', 'A1'),
 ('AVM02', 'Avó Materna', 'F', '2021-04-13 00:00:00', '', '', '', '', NULL, '', NULL, '', '2024-05-01 00:00:00', 'Óbito', 'A1'),
 ('PAI01', 'Pai Campeão', 'M', '2022-05-14 00:00:00', 'AVP01', 'Avô Paterno', 'AVP02', 'Avó Paterna', NULL, '', NULL, '', NULL, '', 'A1'),
 ('MAE01', 'Mãe Cantora', 'F', '2022-06-15 00:00:00', 'AVM01', 'Avô Materno', 'AVM02', 'Avó Materna', NULL, '', NULL, '', NULL, '', 'A1'),
 ('FIL01', 'Filho Um', 'M', '2024-03-10 00:00:00', 'PAI01', 'Pai Campeão', 'MAE01', 'Mãe Cantora', NULL, '', NULL, '', NULL, '', 'A1'),
 ('FIL02', 'Filha Dois', 'F', '2024-04-15 00:00:00', 'PAI01', 'Pai Campeão', 'MAE01', 'Mãe Cantora', NULL, '', NULL, '', NULL, '', 'A1'),
 ('FUG01', 'Fujão', NULL, NULL, '', '', '', '', NULL, '', NULL, '', NULL, 'Fuga', 'A1'),
 ('SEM01', 'Sem Dados', NULL, NULL, '', '', '', '', NULL, '', NULL, '', NULL, '', 'C3');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 60)
INSERT INTO plantel (anilha, nome, sexo, dt_nascimento, adquirido_nome, cedido_nome, saida_motivo, seg)
SELECT printf('ENC%03d', i), printf('Encorpado %d', i), 'M', printf('2020-01-%02d 00:00:00', 1 + i % 28), '', '', '', 'B2' FROM n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 45)
INSERT INTO plantel (anilha, nome, sexo, dt_nascimento, adquirido_nome, cedido_nome, saida_data, saida_motivo, seg)
SELECT printf('ROU%03d', i), printf('Roubado %d', i), 'F', '2019-06-01 00:00:00', '', '', '2024-06-01 00:00:00', 'Roubo', 'D4' FROM n;
INSERT INTO reproducao (n_registro, rep_anilha_pai, rep_anilha_mae, qtde_totovos, qtde_cascamole, qtde_quebrados, qtde_inferteis, data_pri_ovo, data_nascimento, data_sep_pais, filhote_anilha1, filhote_anilha2) VALUES
 (1, 'PAI01', 'MAE01', 5, 1, 0, 1, '2024-02-25 00:00:00', '2024-03-10 00:00:00', '2024-04-20 00:00:00', 'FIL01', 'FIL02'),
 (2, 'PAI01', 'MAE01', 4, 0, 1, 0, '2024-06-01 00:00:00', '2024-06-14 00:00:00', NULL, 'FIL03', NULL);
INSERT INTO nf (nf, nome, cpf_cnpj, dataemissao, valortotal) VALUES
 ('NF001', 'Comprador Alfa', '123.456.789-00', '2024-03-05 00:00:00', 150.5),
 ('NF002', 'Comprador Beta', '987.654.321-00', '2024-04-10 00:00:00', 200),
 ('NF003', 'Comprador Gama', '111.222.333-44', '2023-12-01 00:00:00', 99);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 45)
INSERT INTO reproducao (n_registro, rep_anilha_pai, rep_anilha_mae, qtde_totovos, qtde_cascamole, qtde_quebrados, qtde_inferteis, data_pri_ovo)
SELECT 100 + i, 'PAI01', 'MAE02', 4, 0, 0, 1, '2023-01-01 00:00:00' FROM n;
