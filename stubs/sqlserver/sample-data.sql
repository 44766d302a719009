-- Sample data for trying every job from the README's start (T-SQL). Its dates follow today's date.
INSERT INTO dbo.MST_User (UserID, UserName) VALUES ('ADMIN', 'Administrator'), ('SALES', 'Sales Staff');
INSERT INTO dbo.MST_USCProfile_Detail (EffectiveDate, BaseCurr) VALUES (GETDATE() - 365, 'IDR');
INSERT INTO dbo.MST_Currency (CurrencyCode, CurrencyName, DecimalPointPrice, DecimalPointAmount, Status) VALUES
('IDR', 'Rupiah', 2, 2, 'Y'), ('USD', 'US Dollar', 2, 2, 'Y');
INSERT INTO dbo.MST_Exchange_Rate (CurrencyCode, StartDate, ExchangeRate, TaxRate) VALUES
('IDR', GETDATE() - 60, 1, 1), ('USD', GETDATE() - 60, 15000, 15100), ('USD', GETDATE() - 10, 15500, 15600), ('USD', GETDATE() + 30, 16000, 16100);
INSERT INTO dbo.MST_Settlement_Condition (SettleTermCode, Term, Status) VALUES ('T30', 30, 'Y');
INSERT INTO dbo.MST_Customer (CustomerCode, CustomerName, CustomerSection, Address1, Address2, Address3, Address4, City, Province, PostalCode, Country,
    Telephone, Fax, IncludeTaxFlag, CurrencyCode, Contact, SettleTermCode, Status) VALUES
('C001', 'PT Maju Jaya', 'S1', 'Jl. Industri 1', 'Kawasan MM2100', NULL, NULL, 'Bekasi', 'Jawa Barat', '17520', 'Indonesia', '021-8980001', '021-8980002', 'Y', 'IDR', 'Andi', 'T30', 'Y'),
('C002', 'PT Sinar Baja', 'S2', 'Jl. Rungkut 7', NULL, NULL, NULL, 'Surabaya', 'Jawa Timur', '60293', 'Indonesia', '031-8700001', NULL, 'N', 'USD', 'Sari', 'T30', 'Y'),
('C003', 'PT Maju Jaya', 'S1', 'Jl. Raya Serang 5', NULL, NULL, NULL, 'Tangerang', 'Banten', '15710', 'Indonesia', '021-5950001', NULL, 'Y', 'IDR', 'Dewi', NULL, 'Y');
INSERT INTO dbo.SYS_Period (ProgramID, Period, OpenFlag) VALUES
('AC02SlsInv', CAST(YEAR(GETDATE()) * 100 + MONTH(GETDATE()) AS varchar(6)), 'Y'),
('AC02SlsInv', CAST(YEAR(GETDATE() - DAY(GETDATE())) * 100 + MONTH(GETDATE() - DAY(GETDATE())) AS varchar(6)), 'Y'),
('AC02SlsInv', CAST(YEAR(GETDATE() - DAY(GETDATE()) - DAY(GETDATE() - DAY(GETDATE()))) * 100 + MONTH(GETDATE() - DAY(GETDATE()) - DAY(GETDATE() - DAY(GETDATE()))) AS varchar(6)), 'N');
INSERT INTO dbo.SYS_Freeze (FreezeFlag) VALUES ('N');
INSERT INTO dbo.MST_FP_Sequence (Prefix, LastNo, EffDate, Status) VALUES ('000-26.', 0, GETDATE() - 30, 'Y');
INSERT INTO dbo.MST_Location (LocationCode, LocationName, Status) VALUES ('L01', 'Jakarta', 'Y'), ('L02', 'Surabaya', 'Y');
INSERT INTO dbo.MST_Plant (PlantCode, PlantName, LocationCode, Status) VALUES ('P01', 'Cikarang', 'L01', 'Y'), ('P02', 'Sidoarjo', 'L02', 'Y');
INSERT INTO dbo.MST_Handling_Class (HandlingClassCode, HandlingClassName, Status) VALUES ('H01', 'Coil', 'Y'), ('H02', 'Sheet', 'Y');
INSERT INTO dbo.MST_Commodity (CommodityCode, CommodityName) VALUES ('CM1', 'Steel');
INSERT INTO dbo.MST_Specification (SpecificationCode, SpecificationName) VALUES ('SPCC', 'Cold Rolled'), ('SPHC', 'Hot Rolled');
INSERT INTO dbo.MST_Coating (CoatingCode, CoatingName) VALUES ('ZN', 'Zinc');
INSERT INTO dbo.MST_Lookup_Detail (TableID, Code, Name, Dummy1, Dummy2, Status) VALUES
('MST_UOM', 'KG', 'Kilogram', NULL, NULL, 'Y'), ('MST_UOM', 'PCS', 'Pieces', NULL, NULL, 'Y'),
('MST_Approver', 'APV', 'APPROVED BY', 'Budi Santoso', 'INVOICE', 'Y');
INSERT INTO dbo.DLV_DO (DONo) VALUES ('DO001'), ('DO002'), ('DO003'), ('DO004'), ('DO005'), ('DO006'), ('DO007');
INSERT INTO dbo.DLV_DO_Detail (DONo, SOSeqNo) VALUES ('DO001', 1), ('DO002', 1), ('DO003', 1), ('DO004', 1), ('DO005', 1), ('DO006', 1), ('DO007', 1);
INSERT INTO dbo.SLS_Order (SONo, SODate) VALUES ('SO001', CAST(GETDATE() - 20 AS date)), ('SO002', CAST(GETDATE() - 18 AS date)), ('SO003', CAST(GETDATE() - 15 AS date));
INSERT INTO dbo.SLS_Scrap (SONo, CurrencyCode) VALUES ('SO002', 'IDR');
INSERT INTO dbo.SLS_Scrap_Detail (SONo, SOSeqNo, UOM) VALUES ('SO002', 1, 'PCS');
-- Delivery charges: DC001 has two lines; DC005 is in USD for an IDR customer; DC006 and DC007 are on the sample invoices.
INSERT INTO dbo.ACT_DC (DCNo, DONo, DODate, CustPONo, CustomerCode, LocationCode, PlantCode, HandlingClassCode, NextProcess, NextDocNo, Status, EntUserID, EntTimestamp) VALUES
('DC001', 'DO001', CAST(GETDATE() - 5 AS date), 'PO-101', 'C001', 'L01', 'P01', 'H01', NULL, NULL, 'Y', 'ADMIN', GETDATE() - 5),
('DC002', 'DO002', CAST(GETDATE() - 4 AS date), 'PO-102', 'C001', 'L01', 'P01', 'H02', NULL, NULL, 'Y', 'ADMIN', GETDATE() - 4),
('DC003', 'DO003', CAST(GETDATE() - 3 AS date), 'PO-201', 'C002', 'L02', 'P02', 'H01', NULL, NULL, 'Y', 'ADMIN', GETDATE() - 3),
('DC004', 'DO004', CAST(GETDATE() - 3 AS date), 'PO-301', 'C003', 'L01', 'P01', 'H01', NULL, NULL, 'Y', 'ADMIN', GETDATE() - 3),
('DC005', 'DO005', CAST(GETDATE() - 2 AS date), 'PO-103', 'C001', 'L02', 'P02', 'H01', NULL, NULL, 'Y', 'ADMIN', GETDATE() - 2),
('DC006', 'DO006', CAST(GETDATE() - 8 AS date), 'PO-100', 'C001', 'L01', 'P01', 'H01', NULL, NULL, 'Y', 'ADMIN', GETDATE() - 8),
('DC007', 'DO007', CAST(GETDATE() - 30 AS date), 'PO-200', 'C002', 'L02', 'P02', 'H01', NULL, NULL, 'Y', 'ADMIN', GETDATE() - 30);
INSERT INTO dbo.ACT_DC_Detail (DCNo, DCSeqNo, CommercialFlag, TaxCode, FacilityCode, SONo, SODate, CommodityCode, SpecificationCode, OrderSpec, CoatingCode, Oiling,
    Thick, Width, Length1, Length2, ProductNo, PartNo, PartName, Model, UOM, [Case], Qty, Weight, CurrencyCode, Price, Amount, NextProcess, Status) VALUES
('DC001', 1, 'C', 'PPN', 'F1', 'SO001', CAST(GETDATE() - 20 AS date), 'CM1', 'SPCC', 'SPHC', 'ZN', 'Y', 0.8, 1219, 2438, 0, 'PR-01', 'PN-01', 'Roof Panel', 'M1', 'KG', 2, 100, 1000, 'IDR', 5000, 500000, NULL, 'Y'),
('DC001', 2, 'C', 'PPN', 'F1', 'SO001', CAST(GETDATE() - 20 AS date), 'CM1', 'SPCC', NULL, 'ZN', 'Y', 1.2, 914, 1829, 0, 'PR-02', 'PN-02', 'Door Panel', 'M1', 'KG', 1, 50, 600, 'IDR', 10000, 500000, NULL, 'Y'),
('DC002', 1, 'C', 'PPN', 'F1', 'SO002', CAST(GETDATE() - 18 AS date), 'CM1', 'SPHC', NULL, NULL, 'N', 2.0, 1000, 2000, 0, 'PR-03', 'PN-03', 'Frame', 'M2', NULL, 3, 30, 900, 'IDR', 20000, 600000, NULL, 'Y'),
('DC003', 1, 'C', 'PPN', 'F2', 'SO003', CAST(GETDATE() - 15 AS date), 'CM1', 'SPCC', NULL, 'ZN', 'Y', 0.6, 1200, 2400, 0, 'PR-04', 'PN-04', 'Cover', 'M3', 'KG', 1, 40, 400, 'USD', 25, 1000, NULL, 'Y'),
('DC004', 1, 'C', 'PPN', 'F1', 'SO001', CAST(GETDATE() - 20 AS date), 'CM1', 'SPCC', NULL, 'ZN', 'Y', 0.8, 1219, 2438, 0, 'PR-05', 'PN-05', 'Bracket', 'M1', 'KG', 1, 20, 200, 'IDR', 15000, 300000, NULL, 'Y'),
('DC005', 1, 'C', 'PPN', 'F1', 'SO001', CAST(GETDATE() - 20 AS date), 'CM1', 'SPCC', NULL, 'ZN', 'Y', 0.8, 1219, 2438, 0, 'PR-06', 'PN-06', 'Export Panel', 'M1', 'KG', 1, 10, 100, 'USD', 30, 300, NULL, 'Y'),
('DC006', 1, 'C', 'PPN', 'F1', 'SO001', CAST(GETDATE() - 20 AS date), 'CM1', 'SPCC', NULL, 'ZN', 'Y', 0.8, 1219, 2438, 0, 'PR-01', 'PN-01', 'Roof Panel', 'M1', 'KG', 2, 80, 800, 'IDR', 5000, 400000, 'AC02SlsInv', 'Y'),
('DC007', 1, 'C', 'PPN', 'F2', 'SO003', CAST(GETDATE() - 15 AS date), 'CM1', 'SPCC', NULL, 'ZN', 'Y', 0.6, 1200, 2400, 0, 'PR-04', 'PN-04', 'Cover', 'M3', 'KG', 1, 20, 200, 'USD', 25, 500, 'AC02SlsInv', 'Y');
-- Two saved invoices: INV-0001 (IDR, this month) and INV-0002 (USD, last month, already receipted).
INSERT INTO dbo.ACT_SlsInv (PostPer, InvoiceNo, FPNo, InvoiceDate, CustomerCode, CustomerName, Address1, Address2, Address3, Address4, City, Province, PostalCode, Country,
    Telephone, Fax, Contact, CurrencyCode, DueDate, TaxRate, ExchangeRate, TotalCase, TotalQty, TotalWeight, InvoiceAmount, Discount, DP, VAT, TotalAmount, Status, EntUserID, EntTimestamp) VALUES
(CAST(YEAR(GETDATE()) * 100 + MONTH(GETDATE()) AS varchar(6)), 'INV-0001', '010.000-25.00000101', CAST(GETDATE() AS date), 'C001', 'PT Maju Jaya', 'Jl. Industri 1', 'Kawasan MM2100', NULL, NULL,
    'Bekasi', 'Jawa Barat', '17520', 'Indonesia', '021-8980001', '021-8980002', 'Andi', 'IDR', CAST(GETDATE() + 30 AS date), 1, 1, 2, 80, 800, 400000, 0, 0, 40000, 440000, 'Y', 'ADMIN', GETDATE()),
(CAST(YEAR(GETDATE() - DAY(GETDATE())) * 100 + MONTH(GETDATE() - DAY(GETDATE())) AS varchar(6)), 'INV-0002', '070.000-25.00000102', CAST(GETDATE() - DAY(GETDATE()) AS date), 'C002', 'PT Sinar Baja',
    'Jl. Rungkut 7', NULL, NULL, NULL, 'Surabaya', 'Jawa Timur', '60293', 'Indonesia', '031-8700001', NULL, 'Sari', 'USD', CAST(GETDATE() - DAY(GETDATE()) + 30 AS date), 15600, 15500, 1, 20, 200, 500, 0, 0, 0, 500, 'Y', 'ADMIN', GETDATE() - 20);
INSERT INTO dbo.ACT_SlsInv_Detail (InvoiceNo, InvSeqNo, HandlingClassCode, DCNo, DCSeqNo, DONo, DODate, CommercialFlag, TaxCode, FacilityCode, CustPONo, SONo, CustomerCode, CustomerSection,
    SODate, LocationCode, PlantCode, CommodityCode, SpecificationCode, OrderSpec, CoatingCode, Oiling, Thick, Width, Length1, Length2, ProductNo, PartNo, PartName, Model, UOM,
    [Case], Qty, Weight, Price, Amount, Status, EntUserID, EntTimestamp) VALUES
('INV-0001', 1, 'H01', 'DC006', 1, 'DO006', CAST(GETDATE() - 8 AS date), 'C', 'PPN', 'F1', 'PO-100', 'SO001', 'C001', 'S1', CAST(GETDATE() - 20 AS date), 'L01', 'P01', 'CM1', 'SPCC', NULL, 'ZN', 'Y',
    0.8, 1219, 2438, 0, 'PR-01', 'PN-01', 'Roof Panel', 'M1', 'KG', 2, 80, 800, 5000, 400000, 'Y', 'ADMIN', GETDATE()),
('INV-0002', 1, 'H01', 'DC007', 1, 'DO007', CAST(GETDATE() - 30 AS date), 'C', 'PPN', 'F2', 'PO-200', 'SO003', 'C002', 'S2', CAST(GETDATE() - 15 AS date), 'L02', 'P02', 'CM1', 'SPCC', NULL, 'ZN', 'Y',
    0.6, 1200, 2400, 0, 'PR-04', 'PN-04', 'Cover', 'M3', 'KG', 1, 20, 200, 25, 500, 'Y', 'ADMIN', GETDATE() - 20);
INSERT INTO dbo.ACT_KWT_Detail (KWTNo, InvoiceNo, Status) VALUES ('KWT-0001', 'INV-0002', 'Y');
