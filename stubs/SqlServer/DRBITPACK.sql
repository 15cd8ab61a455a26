-- Stand-in data: DRBITPACK is the chart system's database, which belongs to another program.
-- Only its patient table, with made-up patients, is here.
CREATE TABLE PbsInf (
    PbsChtNum nvarchar(10) NOT NULL,
    PbsName nvarchar(50) NOT NULL,
    PbsResNum nvarchar(13) NOT NULL
)
GO
INSERT INTO PbsInf (PbsChtNum, PbsName, PbsResNum) VALUES
    ('0000101', N'김하나', '9001011234567'),
    ('0000102', N'이두리', '8505052345678'),
    ('0000103', N'박세찬', '1203153456789')
GO
