-- Eagle2 database: the login and database user the program works as (SQL Server T-SQL; batches end with GO).
-- Run last, connected to Eagle2 as sa (CREATE LOGIN is server-wide, CREATE USER acts on the current database).
-- The name and password are the program's own (mdiBusinessSuite2.Declaration.vb USER_ID and PASSWORD); the startup
-- checks expect the logins sa and BS2LoginUser only (NebulaClass.DatabaseCheck.vb) and the user BS2LoginUser in Eagle2.
-- As the program's own helper does (NebulaClass.vb 維資料庫用戶_維物主權), the user owns the database: it reads,
-- writes and deletes rows in every table, reads every view and runs the stored procedures.
CREATE LOGIN BS2LoginUser WITH PASSWORD = '<PASSWORD>', DEFAULT_DATABASE = Eagle2, CHECK_POLICY = OFF
GO
CREATE USER BS2LoginUser FOR LOGIN BS2LoginUser
GO
EXEC sp_addrolemember 'db_owner', 'BS2LoginUser'
GO
