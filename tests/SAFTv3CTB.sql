-- Rows for the SAF-T accounting tests (2024): two journals, a sale to a customer account, a sale to an
-- entity named on its line, and a purchase from a supplier linked to its account.
INSERT INTO TipoDocumento (IdTipoDoc, CodTipoDoc, DescTipoDoc, SaftTipoDoc, DescSaftTipoDoc, SAFTMovTipoDoc) VALUES
 (1, 'FT', 'Factura de venda', 1, 'Venda a cliente', 0), (2, 'FC', 'Factura de compra', 2, '', 0), (3, 'RG', 'Regularização', 0, '', 1)
GO
INSERT INTO Conta (IdConta, CodConta, DescConta, DebConta0, CreConta0, SAFTConta, PaisConta, NCTRConta, LigaConta) VALUES
 (1, '1111', 'Caixa', 500, 0, 0, '', '', 0), (2, '2111', 'Clientes c/c', 0, 0, 1, 'PORTUGAL', '123456789', 0),
 (3, '2211', 'Fornecedor Um', 0, 80, 2, '', 'F001', 1), (4, '243', 'IVA', 0, 0, 0, '', '', 0),
 (5, '62', 'Fornecimentos e serviços', 0, 0, 0, '', '', 0), (6, '71', 'Vendas', 0, 0, 0, '', '', 0), (7, '91', 'Analítica', 0, 0, 0, '', '', 0)
GO
INSERT INTO Entidade (IdEnt, CodEnt, TipoEnt, NomeEnt, MoraEnt, LocaEnt, CPostalEnt, NIFEnt, PaisEnt, WebEnt, EmailEnt) VALUES
 (1, 'F001', 2, 'Fornecedor Um', 'Rua F', 'Faro', '8000-001', '501000001', 'PT', '', 'f@forn.example'),
 (2, 'C900', 3, 'Misto Lda', '', '', '', '', 'PORTUGAL', 'www.misto.example', '')
GO
INSERT INTO Diario (IdDiario, CodDiario, DescDiario) VALUES (1, '10', 'Vendas'), (2, '20', 'Compras')
GO
INSERT INTO Movimento (IdDiario, IdTipoDoc, NumMov, MesMov, DataMov, CodConta, DescMov, DebitoMov, CreditoMov, NCtrMov, InsertDate, UserMov) VALUES
 (1, 1, '1', 1, '2024-01-15', '2111', 'FT 1', 123.00, 0, '', '2024-01-15 10:00:00', 'ana'),
 (1, 1, '1', 1, '2024-01-15', '71', 'FT 1', 0, 100.00, '', '2024-01-15 10:00:00', 'ana'),
 (1, 1, '1', 1, '2024-01-15', '243', 'FT 1', 0, 23.00, '', '2024-01-15 09:00:00', 'ana'),
 (1, 1, '2', 2, '2024-02-03', '2111', 'FT 2', 24.60, 0, 'C900', '2024-02-03 12:00:00', ''),
 (1, 1, '2', 2, '2024-02-03', '71', 'FT 2', 0, 20.00, '', '2024-02-03 12:00:00', ''),
 (1, 1, '2', 2, '2024-02-03', '243', 'FT 2', 0, 4.60, '', '2024-02-03 12:00:00', ''),
 (1, 1, '2', 2, '2024-02-03', '91', 'Analítica', 20.00, 0, '', '2024-02-03 12:00:00', ''),
 (2, 2, '1', 3, '2024-03-07', '2211', 'FC 7', 0, 61.50, '', '2024-03-07 08:00:00', 'rui'),
 (2, 2, '1', 3, '2024-03-07', '62', 'FC 7', 50.00, 0, '', '2024-03-07 08:00:00', 'rui'),
 (2, 2, '1', 3, '2024-03-07', '243', 'FC 7', 11.50, 0, '', '2024-03-07 08:00:00', 'rui')
GO
