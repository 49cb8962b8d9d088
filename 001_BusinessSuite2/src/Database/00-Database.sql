-- Eagle2 database: the database itself (SQL Server T-SQL; batches end with GO).
-- Run first, connected to master as sa. The program connects to DataBase=Eagle2 (EagleClass.vb fxGetEagleString).
CREATE DATABASE Eagle2
GO
