-- Sample data of the SQL Server stand-in (not part of the product): one user, open posting
-- periods, masters, delivery orders across two customers (DO0006 with its first line on a
-- non-commercial sales order), and two charges, the first already on a sales invoice.
INSERT INTO SYS_User (UserID, FullName) VALUES ('ADMIN', 'Administrator'), ('STAFF01', 'Budi Santoso');
INSERT INTO SYS_Setting (SettingCode, SettingValue) VALUES ('UNFREEZE', 'Y');
INSERT INTO MST_PostingPeriod (ProgramID, PostPer, Status) VALUES
    ('AC01DlvCharge', '202611', 'N'), ('AC01DlvCharge', '202612', 'Y'), ('AC01DlvCharge', '202701', 'Y');
INSERT INTO MST_USCProfile_Detail (EffectiveDate, BaseCurr) VALUES ('2020-01-01', 'IDR');
INSERT INTO MST_Currency (CurrencyCode, CurrencyName, DecimalPointPrice, DecimalPointAmount, Status) VALUES
    ('IDR', 'Indonesian Rupiah', 0, 0, 'Y'), ('USD', 'US Dollar', 4, 2, 'Y');
INSERT INTO MST_Customer (CustomerCode, CustomerName, Status) VALUES ('C001', 'PT Maju Motor', 'Y'), ('C002', 'PT Sinar Baja', 'Y');
INSERT INTO MST_HandlingClass (HandlingClassCode, HandlingClassName, Status) VALUES ('A', 'Regular', 'Y'), ('B', 'Express', 'Y');
INSERT INTO MST_UOM (UOM, UOMName, Status) VALUES ('KG', 'Kilogram', 'Y'), ('MT', 'Metric Ton', 'Y'), ('SH', 'Sheet', 'Y'), ('PC', 'Piece', 'Y');
INSERT INTO MST_Tax (TaxCode, TaxName) VALUES ('PPN', 'VAT 11%');
INSERT INTO MST_Facility (FacilityCode, FacilityName) VALUES ('F1', 'Warehouse 1');
INSERT INTO MST_Location (LocationCode, LocationName) VALUES ('L01', 'Cikarang');
INSERT INTO MST_Plant (PlantCode, PlantName) VALUES ('P1', 'Plant 1');
INSERT INTO MST_Commodity (CommodityCode, CommodityName) VALUES ('CRC', 'Cold Rolled Coil');
INSERT INTO MST_Specification (SpecificationCode, SpecificationName) VALUES ('SPCC', 'Commercial Steel');
INSERT INTO MST_Coating (CoatingCode, CoatingName) VALUES ('NC', 'No Coating');
INSERT INTO MST_CustSpec (CustSpecCode, CustSpecName) VALUES ('CS1', 'Customer Spec 1');
INSERT INTO ACT_SO (SONo, CommercialFlag) VALUES ('SO0001', 'Y'), ('SO0002', 'N'), ('SO0003', 'Y');
INSERT INTO ACT_DO (DONo, DODate, CustomerCode, HandlingClassCode, CustomerSection, CustPONo, LocationCode, PlantCode) VALUES
    ('DO0001', '2026-12-01', 'C001', 'A', 'SEC1', 'PO1001', 'L01', 'P1'),
    ('DO0002', '2026-12-02', 'C001', 'B', 'SEC1', 'PO1002', 'L01', 'P1'),
    ('DO0003', '2026-12-03', 'C002', 'A', NULL, 'PO2001', 'L01', 'P1'),
    ('DO0004', '2026-12-04', 'C002', 'B', NULL, 'PO2002', 'L01', 'P1'),
    ('DO0005', '2026-12-05', 'C002', 'A', NULL, 'PO2003', 'L01', 'P1'),
    ('DO0006', '2026-12-06', 'C001', 'A', 'SEC1', 'PO1003', 'L01', 'P1');
INSERT INTO ACT_DO_Detail (DONo, DOSeqNo, SONo, TaxCode, FacilityCode, ProductNo, PartNo, PartName, Model, CommodityCode, SpecificationCode, CustSpecCode, CoatingCode, Oiling, Thick, Width, Length1, Length2, UOM, [Case], Qty, Weight, CurrencyCode, Price, Amount) VALUES
    ('DO0001', 1, 'SO0001', 'PPN', 'F1', 'PRD01', 'PN100', 'Bracket', 'M1', 'CRC', 'SPCC', 'CS1', 'NC', 'Y', 1.2, 1000, 2000, NULL, 'KG', 2, 100, 2500, 'IDR', 1000, 2500000),
    ('DO0001', 2, 'SO0001', 'PPN', 'F1', 'PRD01', 'PN101', 'Bracket', 'M1', 'CRC', 'SPCC', 'CS1', 'NC', 'Y', 1.2, 1000, 1500, 1200, 'KG', 1, 50, 1250, 'IDR', 1000, 1250000),
    ('DO0002', 1, 'SO0003', 'PPN', NULL, 'PRD02', 'PN200', 'Plate', NULL, 'CRC', NULL, NULL, NULL, NULL, 2.0, 1200, 2400, NULL, 'MT', 3, 30, 2500, 'USD', 40, 100),
    ('DO0002', 2, 'SO0003', 'PPN', NULL, 'PRD03', 'PN201', 'Plate', NULL, 'CRC', NULL, NULL, NULL, NULL, 2.0, 1200, 2400, NULL, 'MT', 2, 20, 1500, 'USD', 40, 60),
    ('DO0003', 1, 'SO0003', NULL, NULL, 'PRD04', 'PN300', 'Sample sheet', NULL, NULL, NULL, NULL, NULL, NULL, 0.8, 600, 900, NULL, 'SH', 1, 10, 35, 'IDR', 5000, 50000),
    ('DO0004', 1, 'SO0003', 'PPN', NULL, 'PRD05', 'PN400', 'Cover', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'PC', 4, 400, 800, 'IDR', 25000, 100000),
    ('DO0005', 1, 'SO0001', 'PPN', NULL, 'PRD06', 'PN500', 'Frame', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'KG', 1, 20, 500, 'IDR', 800, 400000),
    ('DO0006', 1, 'SO0002', NULL, NULL, 'PRD07', 'PN600', 'Sample frame', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'KG', 1, 5, 100, 'IDR', 800, 80000),
    ('DO0006', 2, 'SO0001', NULL, NULL, 'PRD07', 'PN601', 'Frame', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'KG', 1, 10, 200, 'IDR', 800, 160000);
INSERT INTO ACT_DC (DCNo, PostPer, DCDate, DONo, DODate, HandlingClassCode, CustomerCode, CustomerSection, CustPONo, LocationCode, PlantCode, Status, ProgramID, EntUserID, EntTimestamp) VALUES
    ('DC261200001', '202612', '2026-12-04', 'DO0004', '2026-12-04', 'B', 'C002', NULL, 'PO2002', 'L01', 'P1', 'Y', 'AC01DlvCharge', 'ADMIN', '2026-12-04 09:00:00.000'),
    ('DC261200002', '202612', '2026-12-05', 'DO0005', '2026-12-05', 'A', 'C002', NULL, 'PO2003', 'L01', 'P1', 'Y', 'AC01DlvCharge', 'ADMIN', '2026-12-05 09:00:00.000');
INSERT INTO ACT_DC_Detail (DCNo, DCSeqNo, SONo, CommercialFlag, TaxCode, ProductNo, PartNo, PartName, UOM, [Case], Qty, Weight, CurrencyCode, Price, Amount, Status, ProgramID, EntUserID, EntTimestamp) VALUES
    ('DC261200001', 1, 'SO0003', 'Y', 'PPN', 'PRD05', 'PN400', 'Cover', 'PC', 4, 400, 800, 'IDR', 25000, 100000, 'Y', 'AC01DlvCharge', 'ADMIN', '2026-12-04 09:00:00.000'),
    ('DC261200002', 1, 'SO0001', 'Y', 'PPN', 'PRD06', 'PN500', 'Frame', 'KG', 1, 20, 500, 'IDR', 800, 400000, 'Y', 'AC01DlvCharge', 'ADMIN', '2026-12-05 09:00:00.000');
INSERT INTO ACT_SlsInv_Detail (SlsInvNo, SlsInvSeqNo, DCNo, DCSeqNo, Status) VALUES ('SI261200001', 1, 'DC261200001', 1, 'Y');
