-- Rows for the SAF-T invoicing tests: an invoice, a credit note whose tax id differs from its
-- client's, and an account entry with one line, all in March 2024.
INSERT INTO TipoDocumento (IdTipoDoc, CodTipoDoc, DesTipoDoc, SaftTipoDoc, DestTipoDoc, TipoDoc, TipoCCDoc, SerieTipoDoc) VALUES
 (1, 'FT', 'Factura', 1, 1, 1, 2, 'A'), (2, 'NC', 'Nota de Crédito', 4, 1, 2, 1, 'A'), (3, 'NDC', 'Nota de Débito CC', 2, 1, 3, 2, ''), (4, 'GR', 'Guia de remessa', 12, 1, 4, 0, '')
GO
INSERT INTO Paises (IdPais, CodPais, ISOPais) VALUES (1, 'ESP', 'ES')
GO
INSERT INTO Cliente (IdEntidade, CodEntidade, NomeEntidade, MoraEntidade, LocaEntidade, CPostalEntidade, NCtrEntidade, IdPais, TeleEntidade, EMailEntidade, ExtIdEntidade) VALUES
 (1, 'C001', 'Cliente Um', 'Rua Um', 'Porto', '4000-001 Porto', '123 456 789', NULL, '220000000', 'um@cliente.example', 'EXT1'),
 (2, 'C002', 'Cliente Dois', 'Calle Dos', 'Vigo', '36201', '', 1, '', '', '')
GO
INSERT INTO Familia (IdFamilia, DescFamilia) VALUES (1, 'Ferragens')
GO
INSERT INTO Produto (IdProduto, RefProduto, CodBarraProduto, DescProduto, UnidProduto, IdFamilia, SAFTProduto) VALUES
 (1, 'P1', '5601234567890', 'Parafuso', 'UN', 1, 0), (2, 'P2', '', 'Montagem', 'H', NULL, 1)
GO
INSERT INTO GrupoRefCC (IdGrupoRefCC, DescGrupoRefCC) VALUES (1, 'Serviços')
GO
INSERT INTO TipoLinhaCC (IdTipoCC, CodTipoCC, DescTipoCC, IdGrupoRefCC, SAFTTipoCC, TipoEntidadeCC) VALUES (1, 'JUR', 'Juros de mora', 1, 1, 1), (2, 'CMP', 'Compras', NULL, 0, 2)
GO
INSERT INTO Documento (IdTipoDoc, NumDocumento, TxtNumDocumento, IdEntidade, NomeCliente, MoradaCliente, LocalidadeCliente, CpostalCliente, NContribuinteCliente,
 DataEmiDocumento, DataDisp1Documento, Facturado, LocalDescarga, DataDescarga, LocalCarga, DataCarga, SAFT_Assinatura, SAFT_VersaoRSA, SAFT_TxtNo, InsertDate, TotDoc, TotIva,
 DataVencDocumento, RefExtDocumento, ObsDoc, MeioExpDocumento, TotIli, TotDesc, Iva1, IncIva1, ValIva1) VALUES
 (1, 125, 'FT A/00125', 1, 'Cliente Um', 'Rua Um', 'Porto', '4000-001 Porto', '123 456 789', '2024-03-01', '2024-03-02', 1, 'Porto', '2024-03-02', 'Lisboa', '2024-03-01', 'QUJDREVGR0hJSktMTU5PUFFSU1RVVldYWVo=', '1', 'FT A/125', '2024-03-01 10:30:00', 36.90, 6.90,
 '2024-03-31', 'ENC-77', '', '', 30.00, 0, 23, 30.00, 6.90),
 (2, 7, 'NC A/00007', 1, 'Cliente Um, Sucursal', 'Rua Dois', 'Braga', '4700-001', '987654321', '2024-03-05', '', 1, '', NULL, '', NULL, '', '', '', '2024-03-05 11:00:00', 12.30, 2.30,
 '2024-03-05', '', '', '', 10.00, 0, 23, 10.00, 2.30)
GO
INSERT INTO LinhaDocumento (IdDocumento, NumLinhaDoc, IdProduto, RefProduto, DesProduto, UnidLinhaDoc, PvpLinhaDoc, IvaLinhaDoc, LiquidoLinhaDoc, QuantLinhaDoc) VALUES
 (1, 1, 1, 'P1', 'Parafuso', 'UN', 2.00, 23, 20.00, 10), (1, 2, 2, 'P2', 'Montagem', 'H', 10.00, 23, 10.00, 1), (1, 3, -1, '', 'Entrega ao domicílio', '', 0, 23, 0, 0),
 (2, 1, 1, 'P1', 'Parafuso devolvido', 'UN', 2.00, 23, 10.00, 5)
GO
INSERT INTO CCorrente (IdTipoDocCC, IdDocumento, TipoEntidadeCC, IdEntidade, NumDocCC, TipoLancCC, ValorDebCC, ValorCreCC, DatEmiDocCC, InsertDate, SituacaoCC, NomeEntidade, NCtrEntidade) VALUES
 (1, 1, 1, 1, 125, 1, 36.90, 0, '2024-03-01', '2024-03-01 10:30:00', 1, 'Cliente Um', '123456789'),
 (2, 2, 1, 1, 7, 2, 0, 12.30, '2024-03-05', '2024-03-05 11:00:00', 1, 'Cliente Um', '123456789'),
 (3, 0, 1, 2, 5, 1, 123.00, 0, '2024-03-10', '2024-03-10 09:00:00', 1, 'Cliente Dois', '')
GO
INSERT INTO LinhaCCorrente (IdCC, IdTipoCC, DescLinhaCC, ValorLinhaCC) VALUES (3, 1, 'Juros de Novembro', 123.00)
GO
