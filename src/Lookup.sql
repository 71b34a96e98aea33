-- The lookups of FrmDbSearch: one definition per SysDep, PsName and language, read by LookupGetDataV2.
CREATE TABLE IF NOT EXISTS Lookup (
    SysDep VARCHAR(50) NOT NULL,
    PsName VARCHAR(100) NOT NULL,
    Lg VARCHAR(10) NOT NULL,
    Query VARCHAR(4000) NOT NULL,
    OrderBy VARCHAR(500) NOT NULL,
    SearchKey VARCHAR(500) NOT NULL,
    Headers VARCHAR(1000) NOT NULL,
    PRIMARY KEY (SysDep, PsName, Lg)
);

CREATE OR REPLACE PROCEDURE LookupGetDataV2(IN p_SysDep VARCHAR(50), IN p_PsName VARCHAR(100), IN p_Lg VARCHAR(10))
    SELECT Query, OrderBy, SearchKey, Headers FROM Lookup
    WHERE SysDep = p_SysDep AND PsName = p_PsName AND Lg = p_Lg;
