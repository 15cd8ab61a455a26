-- ClinicDB: the vaccine register's database (SQL Server).

CREATE TABLE tblSupplier (
    supplierCompany nvarchar(50) NOT NULL,
    supplierContact nvarchar(50) NULL
)
GO
CREATE TABLE tblVaccine (
    vacNum int IDENTITY(1,1) PRIMARY KEY,
    vacType nvarchar(50) NOT NULL,
    vacName nvarchar(100) NOT NULL,
    vacLot nvarchar(50) NOT NULL,
    vacStock int NOT NULL,
    vacEffective date NULL
)
GO
CREATE TABLE tblVacAlarm (
    vacType nvarchar(50) NOT NULL,
    vacStockAlarm int NULL,
    vacEffectiveAlarm int NULL
)
GO
CREATE TABLE tblVacUse (
    useNum int IDENTITY(1,1) PRIMARY KEY,
    useDate date NOT NULL,
    useChtNum nchar(10) NULL,
    userName nvarchar(50) NOT NULL,
    userPersonalNum nvarchar(20) NOT NULL,
    vacType nvarchar(50) NOT NULL,
    vacName nvarchar(100) NOT NULL,
    vacLot nvarchar(50) NOT NULL,
    useInputTime datetime NOT NULL,
    useType bit NOT NULL
)
GO
CREATE TABLE tblSupply (
    supplyNum int IDENTITY(1,1) PRIMARY KEY,
    supplyDate date NOT NULL,
    supplierCompany nvarchar(50) NULL,
    supplierContact nvarchar(50) NULL,
    supplyType nvarchar(50) NOT NULL,
    supplyName nvarchar(100) NOT NULL,
    vacLot nvarchar(50) NOT NULL,
    supplyPrice decimal(18, 0) NULL,
    supplyWarehousing int NOT NULL,
    supplyEffective date NULL,
    supplyEtc nvarchar(200) NULL
)
GO
CREATE TABLE tblDocument (
    docNum int IDENTITY(1,1) PRIMARY KEY,
    docDate date NULL,
    docPart nvarchar(50) NULL,
    docName nvarchar(200) NULL,
    docPdf varbinary(max) NULL,
    docProcess bit NOT NULL
)
GO
CREATE VIEW v_VacUse AS
    SELECT useNum, useDate, useChtNum, userName, userPersonalNum, vacType, vacName, vacLot, useInputTime, useType
    FROM tblVacUse
GO
CREATE VIEW v_SupplyItem AS
    SELECT supplyNum, supplyDate, supplierCompany, supplierContact, supplyType, supplyName, vacLot,
           supplyPrice, supplyWarehousing, supplyEffective, supplyEtc
    FROM tblSupply
GO
CREATE VIEW v_VacStock AS
    SELECT vacName, vacLot, vacType FROM tblVaccine WHERE vacStock > 0
GO
-- A supply adds its count to its lot; a lot not yet known becomes a vaccine row.
CREATE TRIGGER trSupplyInsert ON tblSupply AFTER INSERT AS
BEGIN
    INSERT INTO tblVaccine (vacType, vacName, vacLot, vacStock, vacEffective)
        SELECT i.supplyType, i.supplyName, i.vacLot, 0, MAX(i.supplyEffective) FROM inserted i
        WHERE NOT EXISTS (SELECT 1 FROM tblVaccine v WHERE v.vacName = i.supplyName AND v.vacLot = i.vacLot)
        GROUP BY i.supplyType, i.supplyName, i.vacLot;
    UPDATE tblVaccine SET vacStock = vacStock +
        (SELECT SUM(i.supplyWarehousing) FROM inserted i WHERE i.supplyName = tblVaccine.vacName AND i.vacLot = tblVaccine.vacLot)
        WHERE EXISTS (SELECT 1 FROM inserted i WHERE i.supplyName = tblVaccine.vacName AND i.vacLot = tblVaccine.vacLot);
END
GO
CREATE TRIGGER trSupplyDelete ON tblSupply AFTER DELETE AS
BEGIN
    UPDATE tblVaccine SET vacStock = vacStock -
        (SELECT SUM(d.supplyWarehousing) FROM deleted d WHERE d.supplyName = tblVaccine.vacName AND d.vacLot = tblVaccine.vacLot)
        WHERE EXISTS (SELECT 1 FROM deleted d WHERE d.supplyName = tblVaccine.vacName AND d.vacLot = tblVaccine.vacLot);
END
GO
-- A vaccination takes one from its lot; deleting it gives it back.
CREATE TRIGGER trVacUseInsert ON tblVacUse AFTER INSERT AS
BEGIN
    UPDATE tblVaccine SET vacStock = vacStock -
        (SELECT COUNT(*) FROM inserted i WHERE i.vacName = tblVaccine.vacName AND i.vacLot = tblVaccine.vacLot)
        WHERE EXISTS (SELECT 1 FROM inserted i WHERE i.vacName = tblVaccine.vacName AND i.vacLot = tblVaccine.vacLot);
END
GO
CREATE TRIGGER trVacUseDelete ON tblVacUse AFTER DELETE AS
BEGIN
    UPDATE tblVaccine SET vacStock = vacStock +
        (SELECT COUNT(*) FROM deleted d WHERE d.vacName = tblVaccine.vacName AND d.vacLot = tblVaccine.vacLot)
        WHERE EXISTS (SELECT 1 FROM deleted d WHERE d.vacName = tblVaccine.vacName AND d.vacLot = tblVaccine.vacLot);
END
GO
