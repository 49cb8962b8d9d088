-- Eagle2 database: stored procedures the forms reach (SQL Server T-SQL; batches end with GO).
-- Run after 01-Tables.sql and 02-Views.sql.
-- Callers: EagleClass.29.vb, .30.vb, .31.vb, .32.vb, .33.vb (Receiving Discrepancy, its sheet and the two reprints).
-- Contract (EagleClass.2.vb 資料庫回覆): no result set; RETURN 0 = done, -100 = already exists (the OUTPUT ID
-- still names the existing row), -101 = does not exist, -102 = duplicate, -103 = in use, -106 = data error,
-- -108 = already closed. New IDs follow the program's own rule: max(ID) + 1.
-- A discrepancy line is a MaterialReceive row carrying the DiscrepancyInstID, the receive instruction and
-- purchase line it corrects, the signed quantity (excess > 0, shortage < 0) and how it is to be settled
-- (ToReturn / ToDispose / ToDebit / ToReplace). Rows that settle it carry ReturnInstID, DisposeInstID or ReplaceInstID.

CREATE PROCEDURE ReceiveDiscrepancyInstruction_New
    @SupplierID int,
    @DiscrepancyPerID int,
    @EmployeeID int,
    @OrganizationID int,
    @DiscrepancyNo nvarchar(255),
    @DiscrepancyDate datetime,
    @DiscrepancyAttention nvarchar(255),
    @DiscrepancyTo nvarchar(255),
    @DiscrepancyRemark nvarchar(max),
    @DiscrepancyInstID int OUTPUT
AS
BEGIN
    SET @DiscrepancyInstID = 0
    IF EXISTS (SELECT * FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyNo = @DiscrepancyNo AND OrganizationID = @OrganizationID)
    BEGIN
        SELECT @DiscrepancyInstID = DiscrepancyInstID FROM ReceiveDiscrepancyInstruction
            WHERE DiscrepancyNo = @DiscrepancyNo AND OrganizationID = @OrganizationID
        RETURN -100
    END
    IF @SupplierID IS NULL OR @SupplierID <= 0 OR @DiscrepancyNo IS NULL OR @DiscrepancyNo = N''
        RETURN -106
    SELECT @DiscrepancyInstID = ISNULL(max(DiscrepancyInstID), 0) + 1 FROM ReceiveDiscrepancyInstruction
    INSERT INTO ReceiveDiscrepancyInstruction (DiscrepancyInstID, SupplierID, DiscrepancyPerID, EmployeeID, OrganizationID,
        DiscrepancyNo, DiscrepancyDate, DiscrepancyAttention, DiscrepancyTo, DiscrepancyRemark, DiscrepancyInstClear, DiscrepancyInstPrint)
    VALUES (@DiscrepancyInstID, @SupplierID, @DiscrepancyPerID, @EmployeeID, @OrganizationID,
        @DiscrepancyNo, @DiscrepancyDate, @DiscrepancyAttention, @DiscrepancyTo, @DiscrepancyRemark, 0, 0)
    RETURN 0
END
GO

CREATE PROCEDURE ReceiveDiscrepancyInstruction_Update
    @DiscrepancyInstID int,
    @DiscrepancyPerID int,
    @EmployeeID int,
    @DiscrepancyDate datetime,
    @DiscrepancyAttention nvarchar(255),
    @DiscrepancyTo nvarchar(255),
    @DiscrepancyRemark nvarchar(max)
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID = @DiscrepancyInstID AND DiscrepancyInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID = @DiscrepancyInstID AND DiscrepancyInstClear = 1)
        RETURN -108
    UPDATE ReceiveDiscrepancyInstruction
    SET DiscrepancyPerID = @DiscrepancyPerID,
        EmployeeID = @EmployeeID,
        DiscrepancyDate = @DiscrepancyDate,
        DiscrepancyAttention = @DiscrepancyAttention,
        DiscrepancyTo = @DiscrepancyTo,
        DiscrepancyRemark = @DiscrepancyRemark
    WHERE DiscrepancyInstID = @DiscrepancyInstID
    RETURN 0
END
GO

CREATE PROCEDURE ReceiveDiscrepancyInstruction_UpdateAttention
    @DiscrepancyInstID int,
    @DiscrepancyAttention nvarchar(255)
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID = @DiscrepancyInstID AND DiscrepancyInstID > 0)
        RETURN -101
    UPDATE ReceiveDiscrepancyInstruction
    SET DiscrepancyAttention = @DiscrepancyAttention
    WHERE DiscrepancyInstID = @DiscrepancyInstID
    RETURN 0
END
GO

CREATE PROCEDURE ReceiveDiscrepancyInstruction_Remove
    @DiscrepancyInstID int
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID = @DiscrepancyInstID AND DiscrepancyInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID)
        RETURN -103
    DELETE FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID = @DiscrepancyInstID
    RETURN 0
END
GO

CREATE PROCEDURE ReceiveDiscrepancy_Add
    @DiscrepancyInstID int,
    @ReceiveInstID int,
    @PurchaseID int,
    @ReceiveQuantity decimal(18,4),
    @ReceiveNote nvarchar(max),
    @ShipToStock bit,
    @ToReturn bit,
    @ToDebit bit,
    @ToDispose bit,
    @ToReplace bit,
    @ReceiveID int OUTPUT
AS
BEGIN
    SET @ReceiveID = 0
    IF NOT EXISTS (SELECT * FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID = @DiscrepancyInstID AND DiscrepancyInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID = @DiscrepancyInstID AND DiscrepancyInstClear = 1)
        RETURN -108
    IF NOT EXISTS (SELECT * FROM PurchaseOrder WHERE PurchaseID = @PurchaseID)
        RETURN -101
    IF @ReceiveQuantity IS NULL OR @ReceiveQuantity = 0
        RETURN -106
    IF EXISTS (SELECT * FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID AND ReceiveInstID = @ReceiveInstID
               AND PurchaseID = @PurchaseID AND ReturnInstID = 0 AND DisposeInstID = 0 AND ReplaceInstID = 0)
    BEGIN
        SELECT @ReceiveID = max(ReceiveID) FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID
            AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID AND ReturnInstID = 0 AND DisposeInstID = 0 AND ReplaceInstID = 0
        RETURN -100
    END
    SELECT @ReceiveID = ISNULL(max(ReceiveID), 0) + 1 FROM MaterialReceive
    INSERT INTO MaterialReceive (ReceiveID, ReceiveInstID, PurchaseID, DiscrepancyInstID, ReturnInstID, DisposeInstID, ReplaceInstID,
        ReceiveQuantity, ReceiveNote, ShipToStock, ToDebit, ToReturn, ToDispose, ToReplace, BillDone, DiscrepancyClear)
    VALUES (@ReceiveID, @ReceiveInstID, @PurchaseID, @DiscrepancyInstID, 0, 0, 0,
        @ReceiveQuantity, @ReceiveNote, @ShipToStock, @ToDebit, @ToReturn, @ToDispose, @ToReplace, 0, 0)
    UPDATE MaterialReceiveInstruction SET InstDiscrepancy = 1 WHERE ReceiveInstID = @ReceiveInstID
    RETURN 0
END
GO

CREATE PROCEDURE ReceiveDiscrepancy_Correct
    @ReceiveID int,
    @DiscrepancyInstID int,
    @ReceiveInstID int,
    @PurchaseID int,
    @ReceiveQuantity decimal(18,4),
    @ReceiveNote nvarchar(max),
    @ToReturn bit,
    @ToDispose bit,
    @ToDebit bit,
    @ToReplace bit
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM MaterialReceive WHERE ReceiveID = @ReceiveID AND DiscrepancyInstID = @DiscrepancyInstID AND DiscrepancyInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID = @DiscrepancyInstID AND DiscrepancyInstClear = 1)
        RETURN -108
    IF EXISTS (SELECT * FROM MaterialReceive WHERE ReceiveID = @ReceiveID AND DiscrepancyClear = 1)
        RETURN -108
    IF @ReceiveQuantity IS NULL OR @ReceiveQuantity = 0
        RETURN -106
    IF EXISTS (SELECT * FROM MaterialReceive WHERE ReceiveID <> @ReceiveID AND DiscrepancyInstID = @DiscrepancyInstID
               AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID AND ReturnInstID = 0 AND DisposeInstID = 0 AND ReplaceInstID = 0)
        RETURN -102
    IF EXISTS (SELECT * FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID AND ReceiveInstID = @ReceiveInstID
               AND PurchaseID = @PurchaseID AND (ReturnInstID <> 0 OR DisposeInstID <> 0 OR ReplaceInstID <> 0))
        RETURN -103
    UPDATE MaterialReceive
    SET ReceiveInstID = @ReceiveInstID,
        PurchaseID = @PurchaseID,
        ReceiveQuantity = @ReceiveQuantity,
        ReceiveNote = @ReceiveNote,
        ToReturn = @ToReturn,
        ToDispose = @ToDispose,
        ToDebit = @ToDebit,
        ToReplace = @ToReplace
    WHERE ReceiveID = @ReceiveID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReturnInstruction_UpdateAddress
    @ReturnInstID int,
    @ReturnAttention nvarchar(255)
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM MaterialReturnInstruction WHERE ReturnInstID = @ReturnInstID AND ReturnInstID > 0)
        RETURN -101
    UPDATE MaterialReturnInstruction
    SET ReturnAttention = @ReturnAttention
    WHERE ReturnInstID = @ReturnInstID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReturnInstruction_MarkInstPrint
    @ReturnInstID int,
    @ReturnInstPrint bit
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM MaterialReturnInstruction WHERE ReturnInstID = @ReturnInstID AND ReturnInstID > 0)
        RETURN -101
    UPDATE MaterialReturnInstruction
    SET ReturnInstPrint = @ReturnInstPrint
    WHERE ReturnInstID = @ReturnInstID
    RETURN 0
END
GO

CREATE PROCEDURE SupplierBillInstruction_Debit_UpdateAttention
    @BillInstID int,
    @DebitAttention nvarchar(255)
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM SupplierBillInstruction WHERE BillInstID = @BillInstID AND BillInstID > 0)
        RETURN -101
    UPDATE SupplierBillInstruction
    SET DebitAttention = @DebitAttention
    WHERE BillInstID = @BillInstID
    RETURN 0
END
GO

CREATE PROCEDURE SupplierBillInstruction_MarkDebitInstPrint
    @BillInstID int,
    @DebitInstPrint bit
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM SupplierBillInstruction WHERE BillInstID = @BillInstID AND BillInstID > 0)
        RETURN -101
    UPDATE SupplierBillInstruction
    SET DebitInstPrint = @DebitInstPrint
    WHERE BillInstID = @BillInstID
    RETURN 0
END
GO
