-- The program's SQL Server database: tables, views, procedures and functions, written from the
-- program's own queries (names as the code spells them). The SQL Server stand-in (stubs/SqlServer)
-- makes a new database from this file on its first start; batches are split by GO.
-- Add a job's tables and procedures in their own section, in plain T-SQL.

-- ---- Login (Login.vb, ChangePass.vb, NM.GetUser/EditUser): roles and users ----

CREATE TABLE Roles (
    RollID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    RollName nvarchar(50) NOT NULL
)
GO

-- ColX is the user's name, ColAJ the access level (0: every right) and אלאייווה the rights the
-- user has, as Login reads them.
CREATE TABLE Users (
    UserID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PersonalID int NOT NULL,
    RollID int NOT NULL,
    PassWord nvarchar(50) NULL,
    ColX nvarchar(100) NULL,
    ColAJ int NOT NULL DEFAULT 1,
    [אלאייווה] nvarchar(max) NULL
)
GO

-- The roles for Login's role list.
CREATE PROCEDURE ROLE_TABLE
AS
    SELECT RollID AS IDTable, RollName AS [אלקוליבה] FROM Roles ORDER BY RollID
GO

-- The roles for ChangePass's role list.
CREATE PROCEDURE Users_Roles
AS
    SELECT RollID, RollName FROM Roles ORDER BY RollID
GO

-- The users, read after a login.
CREATE PROCEDURE USER_TABLE
AS
    SELECT * FROM Users ORDER BY UserID
GO
