-- Tables and procedures of the Miridor.Common stand-in (stubs/MiridorCommon.vb).
CREATE TABLE IF NOT EXISTS UserParam (
    UserName VARCHAR(100) NOT NULL,
    Section VARCHAR(100) NOT NULL,
    Name VARCHAR(100) NOT NULL,
    Value VARCHAR(4000) NULL,
    PRIMARY KEY (UserName, Section, Name)
);

CREATE OR REPLACE PROCEDURE UserParamGet(IN p_User VARCHAR(100), IN p_Section VARCHAR(100), IN p_Name VARCHAR(100))
    SELECT Value FROM UserParam WHERE UserName = p_User AND Section = p_Section AND Name = p_Name;

CREATE OR REPLACE PROCEDURE UserParamSet(IN p_User VARCHAR(100), IN p_Section VARCHAR(100), IN p_Name VARCHAR(100), IN p_Value VARCHAR(4000))
    INSERT INTO UserParam (UserName, Section, Name, Value) VALUES (p_User, p_Section, p_Name, p_Value)
    ON DUPLICATE KEY UPDATE Value = p_Value;

CREATE TABLE IF NOT EXISTS TopMessage (
    Section VARCHAR(100) NOT NULL,
    Code VARCHAR(100) NOT NULL,
    Subject VARCHAR(100) NOT NULL,
    Lg VARCHAR(10) NOT NULL,
    Complement VARCHAR(100) NOT NULL,
    Application VARCHAR(100) NOT NULL,
    Message VARCHAR(4000) NOT NULL,
    PRIMARY KEY (Section, Code, Subject, Lg, Complement, Application)
);

CREATE OR REPLACE PROCEDURE TopMessageGetV2(IN p_Section VARCHAR(100), IN p_Code VARCHAR(100), IN p_Subject VARCHAR(100), IN p_Lg VARCHAR(10), IN p_Complement VARCHAR(100), IN p_Application VARCHAR(100))
    SELECT Message FROM TopMessage
    WHERE Section = p_Section AND Code = p_Code AND Subject = p_Subject AND Lg = p_Lg
      AND Complement = p_Complement AND Application = p_Application;
