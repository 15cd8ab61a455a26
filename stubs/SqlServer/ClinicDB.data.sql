-- Stand-in sample data for ClinicDB, so that a first start shows filled screens.
INSERT INTO tblSupplier (supplierCompany, supplierContact) VALUES
    (N'보령백신', N'김영업'), (N'보령백신', N'최담당'), (N'녹십자', N'정대리')
GO
INSERT INTO tblSupply (supplyDate, supplierCompany, supplierContact, supplyType, supplyName, vacLot, supplyPrice, supplyWarehousing, supplyEffective, supplyEtc) VALUES
    ('2026-11-02', N'보령백신', N'김영업', N'인플루엔자(4가)', N'보령플루VIII테트라백신', 'FLU2611A', 12000, 10, '2027-06-30', N''),
    ('2026-11-20', N'녹십자', N'정대리', 'DTaP', N'인판릭스', 'DTP2611B', 15000, 5, '2027-01-31', N'')
GO
