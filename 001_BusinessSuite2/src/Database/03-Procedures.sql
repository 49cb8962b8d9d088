-- Eagle2 database: the stored procedures the program calls (SQL Server T-SQL; batches end with GO).
-- The first ten are reached from the screens; the rest serve EagleClass wrappers no screen calls yet.
-- Run after 01-Tables.sql and 02-Views.sql.
-- Callers: EagleClass.MaterialBuyReadReceiveDiscrepancy.vb, .ReceiveDiscrepancyMaterialDispose.vb,
-- .MaterialDisposeReturn.vb, .MaterialReturnDebit.vb, .MaterialDebitReplace.vb (Receiving Discrepancy, its sheet
-- and the two reprints).
-- Contract (EagleClass.DatabaseAutoNumber.vb 資料庫回覆): no result set; RETURN 0 = done, -100 = already exists (the OUTPUT ID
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
    -- An excess to return or dispose is never owed to the supplier: written billed, as its settling rows are.
    UPDATE MaterialReceive SET BillDone = 1 WHERE ReceiveID = @ReceiveID AND (ToReturn = 1 OR ToDispose = 1)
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
    IF EXISTS (SELECT * FROM SupplierBill WHERE ReceiveID = @ReceiveID)
        RETURN -108
    IF @ReceiveQuantity IS NULL OR @ReceiveQuantity = 0
        RETURN -106
    IF EXISTS (SELECT * FROM MaterialReceive WHERE ReceiveID <> @ReceiveID AND DiscrepancyInstID = @DiscrepancyInstID
               AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID AND ReturnInstID = 0 AND DisposeInstID = 0 AND ReplaceInstID = 0)
        RETURN -102
    IF EXISTS (SELECT * FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID AND ReceiveInstID = @ReceiveInstID
               AND PurchaseID = @PurchaseID AND (ReturnInstID <> 0 OR DisposeInstID <> 0 OR ReplaceInstID <> 0))
        RETURN -103
    UPDATE MaterialReceive SET BillDone = 0 WHERE ReceiveID = @ReceiveID AND (ToReturn = 1 OR ToDispose = 1)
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
    UPDATE MaterialReceive SET BillDone = 1 WHERE ReceiveID = @ReceiveID AND (ToReturn = 1 OR ToDispose = 1)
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

-- The procedures below belong to the same discrepancy module (dispose, return, replace, debit note, delivery
-- variance, credit correction). EagleClass.ReceiveDiscrepancyMaterialDispose.vb, .MaterialDisposeReturn.vb,
-- .MaterialReturnDebit.vb, .MaterialDebitReplace.vb, .ProductSaleReadReceiveVariance.vb and
-- .DirectorySoftwareRecord.vb call them; the four discrepancy screens
-- reach those of dispose, return, replace and debit note.
-- A settling row (dispose / return / replace) is a MaterialReceive row carrying the instruction's ID next to the
-- DiscrepancyInstID, ReceiveInstID and PurchaseID of the discrepancy line it settles; its quantity counts against
-- that line's quantity (either sign). Goods returned or disposed are not billed: their rows, and the excess line they
-- settle, are written BillDone = 1, as a debited line's row is, so Supplier Bill's Add By PO / By DO leaves them out.

CREATE PROCEDURE MaterialReceive_CalculateDiscrepancyClear
    @DiscrepancyInstID int,
    @ReceiveInstID int,
    @PurchaseID int
AS
BEGIN
    DECLARE @Discrepancy decimal(18,4)
    DECLARE @Settled decimal(18,4)
    IF NOT EXISTS (SELECT * FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID AND ReceiveInstID = @ReceiveInstID
                   AND PurchaseID = @PurchaseID AND DiscrepancyInstID > 0)
        RETURN -101
    SELECT @Discrepancy = ISNULL(sum(ReceiveQuantity), 0) FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID
        AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID AND ReturnInstID = 0 AND DisposeInstID = 0 AND ReplaceInstID = 0
        AND ToDebit = 0
    SELECT @Settled = ISNULL(sum(ReceiveQuantity), 0) FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID
        AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID AND (ReturnInstID <> 0 OR DisposeInstID <> 0 OR ReplaceInstID <> 0)
    IF @Discrepancy < 0
        SET @Discrepancy = 0 - @Discrepancy
    IF @Settled < 0
        SET @Settled = 0 - @Settled
    IF @Settled >= @Discrepancy
        UPDATE MaterialReceive SET DiscrepancyClear = 1 WHERE DiscrepancyInstID = @DiscrepancyInstID
            AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID
    ELSE
        UPDATE MaterialReceive SET DiscrepancyClear = 0 WHERE DiscrepancyInstID = @DiscrepancyInstID
            AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID AND ToDebit = 0
    RETURN 0
END
GO

CREATE PROCEDURE ReceiveDiscrepancyInstruction_VerifyInstClear
    @DiscrepancyInstID int
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID = @DiscrepancyInstID AND DiscrepancyInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID AND DiscrepancyClear = 0)
        UPDATE ReceiveDiscrepancyInstruction SET DiscrepancyInstClear = 0 WHERE DiscrepancyInstID = @DiscrepancyInstID
    ELSE
        UPDATE ReceiveDiscrepancyInstruction SET DiscrepancyInstClear = 1 WHERE DiscrepancyInstID = @DiscrepancyInstID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialDisposeInstruction_New
    @SupplierID int,
    @EmployeeID int,
    @OrganizationID int,
    @DisposeNo nvarchar(255),
    @DisposeDate datetime,
    @DisposeRemark nvarchar(max),
    @DisposeInstID int OUTPUT
AS
BEGIN
    SET @DisposeInstID = 0
    IF EXISTS (SELECT * FROM MaterialDisposeInstruction WHERE DisposeNo = @DisposeNo AND OrganizationID = @OrganizationID)
    BEGIN
        SELECT @DisposeInstID = DisposeInstID FROM MaterialDisposeInstruction WHERE DisposeNo = @DisposeNo AND OrganizationID = @OrganizationID
        RETURN -100
    END
    IF @SupplierID IS NULL OR @SupplierID <= 0 OR @DisposeNo IS NULL OR @DisposeNo = N''
        RETURN -106
    SELECT @DisposeInstID = ISNULL(max(DisposeInstID), 0) + 1 FROM MaterialDisposeInstruction
    INSERT INTO MaterialDisposeInstruction (DisposeInstID, SupplierID, EmployeeID, OrganizationID, DisposeNo, DisposeDate, DisposeRemark, DisposeInstClear)
    VALUES (@DisposeInstID, @SupplierID, @EmployeeID, @OrganizationID, @DisposeNo, @DisposeDate, @DisposeRemark, 0)
    RETURN 0
END
GO

CREATE PROCEDURE MaterialDisposeInstruction_Update
    @DisposeInstID int,
    @EmployeeID int,
    @DisposeDate datetime,
    @DisposeRemark nvarchar(max)
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM MaterialDisposeInstruction WHERE DisposeInstID = @DisposeInstID AND DisposeInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialDisposeInstruction WHERE DisposeInstID = @DisposeInstID AND DisposeInstClear = 1)
        RETURN -108
    UPDATE MaterialDisposeInstruction
    SET EmployeeID = @EmployeeID,
        DisposeDate = @DisposeDate,
        DisposeRemark = @DisposeRemark
    WHERE DisposeInstID = @DisposeInstID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialDisposeInstruction_Remove
    @DisposeInstID int
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM MaterialDisposeInstruction WHERE DisposeInstID = @DisposeInstID AND DisposeInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReceive WHERE DisposeInstID = @DisposeInstID)
        RETURN -103
    DELETE FROM MaterialDisposeInstruction WHERE DisposeInstID = @DisposeInstID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialDispose_Add
    @DisposeInstID int,
    @DiscrepancyInstID int,
    @ReceiveInstID int,
    @PurchaseID int,
    @ReceiveQuantity decimal(18,4),
    @ReceiveNote nvarchar(max),
    @ShipToStock bit,
    @ReceiveID int OUTPUT
AS
BEGIN
    DECLARE @Discrepancy decimal(18,4)
    DECLARE @Settled decimal(18,4)
    SET @ReceiveID = 0
    IF NOT EXISTS (SELECT * FROM MaterialDisposeInstruction WHERE DisposeInstID = @DisposeInstID AND DisposeInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialDisposeInstruction WHERE DisposeInstID = @DisposeInstID AND DisposeInstClear = 1)
        RETURN -108
    IF NOT EXISTS (SELECT * FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID AND ReceiveInstID = @ReceiveInstID
                   AND PurchaseID = @PurchaseID AND ToDispose = 1 AND DiscrepancyInstID > 0)
        RETURN -110
    IF @ReceiveQuantity IS NULL OR @ReceiveQuantity = 0
        RETURN -106
    SELECT @Discrepancy = ISNULL(sum(ReceiveQuantity), 0) FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID
        AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID AND ToDispose = 1 AND ReturnInstID = 0 AND DisposeInstID = 0 AND ReplaceInstID = 0
    SELECT @Settled = ISNULL(sum(ReceiveQuantity), 0) + @ReceiveQuantity FROM MaterialReceive WHERE DisposeInstID <> 0
        AND DiscrepancyInstID = @DiscrepancyInstID AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID
    IF @Discrepancy < 0
        SET @Discrepancy = 0 - @Discrepancy
    IF @Settled < 0
        SET @Settled = 0 - @Settled
    IF @Settled > @Discrepancy
        RETURN -104
    -- The line already under this instruction takes the quantity; -100 names that row, done as 0 is.
    SELECT @ReceiveID = ISNULL(max(ReceiveID), 0) FROM MaterialReceive WHERE DisposeInstID = @DisposeInstID AND DiscrepancyInstID = @DiscrepancyInstID
        AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID
    IF @ReceiveID > 0
    BEGIN
        UPDATE MaterialReceive SET ReceiveQuantity = ReceiveQuantity + @ReceiveQuantity WHERE ReceiveID = @ReceiveID
        RETURN -100
    END
    SELECT @ReceiveID = ISNULL(max(ReceiveID), 0) + 1 FROM MaterialReceive
    INSERT INTO MaterialReceive (ReceiveID, ReceiveInstID, PurchaseID, DiscrepancyInstID, ReturnInstID, DisposeInstID, ReplaceInstID,
        ReceiveQuantity, ReceiveNote, ShipToStock, ToDebit, ToReturn, ToDispose, ToReplace, BillDone, DiscrepancyClear)
    VALUES (@ReceiveID, @ReceiveInstID, @PurchaseID, @DiscrepancyInstID, 0, @DisposeInstID, 0,
        @ReceiveQuantity, @ReceiveNote, @ShipToStock, 0, 0, 0, 0, 1, 0)
    RETURN 0
END
GO

CREATE PROCEDURE MaterialDispose_Correct
    @ReceiveID int,
    @DiscrepancyInstID int,
    @ReceiveInstID int,
    @PurchaseID int,
    @ReceiveQuantity decimal(18,4),
    @ReceiveNote nvarchar(max)
AS
BEGIN
    DECLARE @Discrepancy decimal(18,4)
    DECLARE @Settled decimal(18,4)
    IF NOT EXISTS (SELECT * FROM MaterialReceive WHERE ReceiveID = @ReceiveID AND DisposeInstID <> 0 AND DiscrepancyInstID = @DiscrepancyInstID)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReceive m INNER JOIN MaterialDisposeInstruction i ON i.DisposeInstID = m.DisposeInstID WHERE m.ReceiveID = @ReceiveID AND i.DisposeInstClear = 1)
        RETURN -108
    IF @ReceiveQuantity IS NULL OR @ReceiveQuantity = 0
        RETURN -106
    SELECT @Discrepancy = ISNULL(sum(ReceiveQuantity), 0) FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID
        AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID AND ToDispose = 1 AND ReturnInstID = 0 AND DisposeInstID = 0 AND ReplaceInstID = 0
    SELECT @Settled = ISNULL(sum(ReceiveQuantity), 0) + @ReceiveQuantity FROM MaterialReceive WHERE DisposeInstID <> 0 AND ReceiveID <> @ReceiveID
        AND DiscrepancyInstID = @DiscrepancyInstID AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID
    IF @Discrepancy < 0
        SET @Discrepancy = 0 - @Discrepancy
    IF @Settled < 0
        SET @Settled = 0 - @Settled
    IF @Settled > @Discrepancy
        RETURN -104
    UPDATE MaterialReceive
    SET ReceiveQuantity = @ReceiveQuantity,
        ReceiveNote = @ReceiveNote
    WHERE ReceiveID = @ReceiveID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialDisposeInstruction_VerifyInstClear
    @DisposeInstID int,
    @DiscrepancyInstID int,
    @ReceiveInstID int,
    @PurchaseID int
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM MaterialDisposeInstruction WHERE DisposeInstID = @DisposeInstID AND DisposeInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReceive WHERE DisposeInstID = @DisposeInstID AND DiscrepancyClear = 0)
        UPDATE MaterialDisposeInstruction SET DisposeInstClear = 0 WHERE DisposeInstID = @DisposeInstID
    ELSE
        UPDATE MaterialDisposeInstruction SET DisposeInstClear = 1 WHERE DisposeInstID = @DisposeInstID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReturnInstruction_New
    @SupplierID int,
    @ShipID int,
    @EmployeeID int,
    @OrganizationID int,
    @ReturnNo nvarchar(255),
    @ReturnDate datetime,
    @ReturnPerID int,
    @ReturnAttention nvarchar(255),
    @ReturnTo nvarchar(255),
    @ReturnAddress nvarchar(max),
    @ReturnRemark nvarchar(max),
    @ReturnInstID int OUTPUT
AS
BEGIN
    SET @ReturnInstID = 0
    IF EXISTS (SELECT * FROM MaterialReturnInstruction WHERE ReturnNo = @ReturnNo AND OrganizationID = @OrganizationID)
    BEGIN
        SELECT @ReturnInstID = ReturnInstID FROM MaterialReturnInstruction WHERE ReturnNo = @ReturnNo AND OrganizationID = @OrganizationID
        RETURN -100
    END
    IF @SupplierID IS NULL OR @SupplierID <= 0 OR @ReturnNo IS NULL OR @ReturnNo = N''
        RETURN -106
    SELECT @ReturnInstID = ISNULL(max(ReturnInstID), 0) + 1 FROM MaterialReturnInstruction
    INSERT INTO MaterialReturnInstruction (ReturnInstID, SupplierID, ShipID, EmployeeID, OrganizationID, ReturnNo, ReturnDate, ReturnPerID, ReturnAttention, ReturnTo, ReturnAddress, ReturnRemark, ReturnInstClear, ReturnInstPrint)
    VALUES (@ReturnInstID, @SupplierID, @ShipID, @EmployeeID, @OrganizationID, @ReturnNo, @ReturnDate, @ReturnPerID, @ReturnAttention, @ReturnTo, @ReturnAddress, @ReturnRemark, 0, 0)
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReturnInstruction_Update
    @ReturnInstID int,
    @ShipID int,
    @EmployeeID int,
    @ReturnDate datetime,
    @ReturnPerID int,
    @ReturnAttention nvarchar(255),
    @ReturnTo nvarchar(255),
    @ReturnAddress nvarchar(max),
    @ReturnRemark nvarchar(max)
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM MaterialReturnInstruction WHERE ReturnInstID = @ReturnInstID AND ReturnInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReturnInstruction WHERE ReturnInstID = @ReturnInstID AND ReturnInstClear = 1)
        RETURN -108
    UPDATE MaterialReturnInstruction
    SET ShipID = @ShipID,
        EmployeeID = @EmployeeID,
        ReturnDate = @ReturnDate,
        ReturnPerID = @ReturnPerID,
        ReturnAttention = @ReturnAttention,
        ReturnTo = @ReturnTo,
        ReturnAddress = @ReturnAddress,
        ReturnRemark = @ReturnRemark
    WHERE ReturnInstID = @ReturnInstID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReturnInstruction_Remove
    @ReturnInstID int
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM MaterialReturnInstruction WHERE ReturnInstID = @ReturnInstID AND ReturnInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReceive WHERE ReturnInstID = @ReturnInstID)
        RETURN -103
    DELETE FROM MaterialReturnInstruction WHERE ReturnInstID = @ReturnInstID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReturn_Add
    @ReturnInstID int,
    @DiscrepancyInstID int,
    @ReceiveInstID int,
    @PurchaseID int,
    @ReceiveQuantity decimal(18,4),
    @ReceiveNote nvarchar(max),
    @ShipToStock bit,
    @ReceiveID int OUTPUT
AS
BEGIN
    DECLARE @Discrepancy decimal(18,4)
    DECLARE @Settled decimal(18,4)
    SET @ReceiveID = 0
    IF NOT EXISTS (SELECT * FROM MaterialReturnInstruction WHERE ReturnInstID = @ReturnInstID AND ReturnInstID > 0)
        RETURN -101
    -- A return note takes lines until it is printed, as a purchase order does.
    IF EXISTS (SELECT * FROM MaterialReturnInstruction WHERE ReturnInstID = @ReturnInstID AND ReturnInstPrint = 1)
        RETURN -108
    IF NOT EXISTS (SELECT * FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID AND ReceiveInstID = @ReceiveInstID
                   AND PurchaseID = @PurchaseID AND ToReturn = 1 AND DiscrepancyInstID > 0)
        RETURN -110
    IF @ReceiveQuantity IS NULL OR @ReceiveQuantity = 0
        RETURN -106
    SELECT @Discrepancy = ISNULL(sum(ReceiveQuantity), 0) FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID
        AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID AND ToReturn = 1 AND ReturnInstID = 0 AND DisposeInstID = 0 AND ReplaceInstID = 0
    SELECT @Settled = ISNULL(sum(ReceiveQuantity), 0) + @ReceiveQuantity FROM MaterialReceive WHERE ReturnInstID <> 0
        AND DiscrepancyInstID = @DiscrepancyInstID AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID
    IF @Discrepancy < 0
        SET @Discrepancy = 0 - @Discrepancy
    IF @Settled < 0
        SET @Settled = 0 - @Settled
    IF @Settled > @Discrepancy
        RETURN -104
    -- The line already under this instruction takes the quantity; -100 names that row, done as 0 is.
    SELECT @ReceiveID = ISNULL(max(ReceiveID), 0) FROM MaterialReceive WHERE ReturnInstID = @ReturnInstID AND DiscrepancyInstID = @DiscrepancyInstID
        AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID
    IF @ReceiveID > 0
    BEGIN
        UPDATE MaterialReceive SET ReceiveQuantity = ReceiveQuantity + @ReceiveQuantity WHERE ReceiveID = @ReceiveID
        RETURN -100
    END
    SELECT @ReceiveID = ISNULL(max(ReceiveID), 0) + 1 FROM MaterialReceive
    INSERT INTO MaterialReceive (ReceiveID, ReceiveInstID, PurchaseID, DiscrepancyInstID, ReturnInstID, DisposeInstID, ReplaceInstID,
        ReceiveQuantity, ReceiveNote, ShipToStock, ToDebit, ToReturn, ToDispose, ToReplace, BillDone, DiscrepancyClear)
    VALUES (@ReceiveID, @ReceiveInstID, @PurchaseID, @DiscrepancyInstID, @ReturnInstID, 0, 0,
        @ReceiveQuantity, @ReceiveNote, @ShipToStock, 0, 0, 0, 0, 1, 0)
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReturn_Correct
    @ReceiveID int,
    @DiscrepancyInstID int,
    @ReceiveInstID int,
    @PurchaseID int,
    @ReceiveQuantity decimal(18,4),
    @ReceiveNote nvarchar(max)
AS
BEGIN
    DECLARE @Discrepancy decimal(18,4)
    DECLARE @Settled decimal(18,4)
    IF NOT EXISTS (SELECT * FROM MaterialReceive WHERE ReceiveID = @ReceiveID AND ReturnInstID <> 0 AND DiscrepancyInstID = @DiscrepancyInstID)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReceive m INNER JOIN MaterialReturnInstruction i ON i.ReturnInstID = m.ReturnInstID WHERE m.ReceiveID = @ReceiveID AND i.ReturnInstClear = 1)
        RETURN -108
    IF @ReceiveQuantity IS NULL OR @ReceiveQuantity = 0
        RETURN -106
    SELECT @Discrepancy = ISNULL(sum(ReceiveQuantity), 0) FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID
        AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID AND ToReturn = 1 AND ReturnInstID = 0 AND DisposeInstID = 0 AND ReplaceInstID = 0
    SELECT @Settled = ISNULL(sum(ReceiveQuantity), 0) + @ReceiveQuantity FROM MaterialReceive WHERE ReturnInstID <> 0 AND ReceiveID <> @ReceiveID
        AND DiscrepancyInstID = @DiscrepancyInstID AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID
    IF @Discrepancy < 0
        SET @Discrepancy = 0 - @Discrepancy
    IF @Settled < 0
        SET @Settled = 0 - @Settled
    IF @Settled > @Discrepancy
        RETURN -104
    UPDATE MaterialReceive
    SET ReceiveQuantity = @ReceiveQuantity,
        ReceiveNote = @ReceiveNote
    WHERE ReceiveID = @ReceiveID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReturnInstruction_VerifyInstClear
    @ReturnInstID int,
    @DiscrepancyInstID int,
    @ReceiveInstID int,
    @PurchaseID int
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM MaterialReturnInstruction WHERE ReturnInstID = @ReturnInstID AND ReturnInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReceive WHERE ReturnInstID = @ReturnInstID AND DiscrepancyClear = 0)
        UPDATE MaterialReturnInstruction SET ReturnInstClear = 0 WHERE ReturnInstID = @ReturnInstID
    ELSE
        UPDATE MaterialReturnInstruction SET ReturnInstClear = 1 WHERE ReturnInstID = @ReturnInstID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReplaceInstruction_New
    @SupplierID int,
    @EmployeeID int,
    @OrganizationID int,
    @ReplaceNo nvarchar(255),
    @ReplaceDate datetime,
    @ReplaceRemark nvarchar(max),
    @ReplaceInstID int OUTPUT
AS
BEGIN
    SET @ReplaceInstID = 0
    IF EXISTS (SELECT * FROM MaterialReplaceInstruction WHERE ReplaceNo = @ReplaceNo AND OrganizationID = @OrganizationID)
    BEGIN
        SELECT @ReplaceInstID = ReplaceInstID FROM MaterialReplaceInstruction WHERE ReplaceNo = @ReplaceNo AND OrganizationID = @OrganizationID
        RETURN -100
    END
    IF @SupplierID IS NULL OR @SupplierID <= 0 OR @ReplaceNo IS NULL OR @ReplaceNo = N''
        RETURN -106
    SELECT @ReplaceInstID = ISNULL(max(ReplaceInstID), 0) + 1 FROM MaterialReplaceInstruction
    INSERT INTO MaterialReplaceInstruction (ReplaceInstID, SupplierID, EmployeeID, OrganizationID, ReplaceNo, ReplaceDate, ReplaceRemark, ReplaceInstClear)
    VALUES (@ReplaceInstID, @SupplierID, @EmployeeID, @OrganizationID, @ReplaceNo, @ReplaceDate, @ReplaceRemark, 0)
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReplaceInstruction_Update
    @ReplaceInstID int,
    @EmployeeID int,
    @ReplaceDate datetime,
    @ReplaceRemark nvarchar(max)
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM MaterialReplaceInstruction WHERE ReplaceInstID = @ReplaceInstID AND ReplaceInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReplaceInstruction WHERE ReplaceInstID = @ReplaceInstID AND ReplaceInstClear = 1)
        RETURN -108
    UPDATE MaterialReplaceInstruction
    SET EmployeeID = @EmployeeID,
        ReplaceDate = @ReplaceDate,
        ReplaceRemark = @ReplaceRemark
    WHERE ReplaceInstID = @ReplaceInstID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReplaceInstruction_Remove
    @ReplaceInstID int
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM MaterialReplaceInstruction WHERE ReplaceInstID = @ReplaceInstID AND ReplaceInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReceive WHERE ReplaceInstID = @ReplaceInstID)
        RETURN -103
    DELETE FROM MaterialReplaceInstruction WHERE ReplaceInstID = @ReplaceInstID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReplace_Add
    @ReplaceInstID int,
    @DiscrepancyInstID int,
    @ReceiveInstID int,
    @PurchaseID int,
    @ReceiveQuantity decimal(18,4),
    @ReceiveNote nvarchar(max),
    @ShipToStock bit,
    @ReceiveID int OUTPUT
AS
BEGIN
    DECLARE @Discrepancy decimal(18,4)
    DECLARE @Settled decimal(18,4)
    SET @ReceiveID = 0
    IF NOT EXISTS (SELECT * FROM MaterialReplaceInstruction WHERE ReplaceInstID = @ReplaceInstID AND ReplaceInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReplaceInstruction WHERE ReplaceInstID = @ReplaceInstID AND ReplaceInstClear = 1)
        RETURN -108
    IF NOT EXISTS (SELECT * FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID AND ReceiveInstID = @ReceiveInstID
                   AND PurchaseID = @PurchaseID AND ToReplace = 1 AND DiscrepancyInstID > 0)
        RETURN -110
    IF @ReceiveQuantity IS NULL OR @ReceiveQuantity = 0
        RETURN -106
    SELECT @Discrepancy = ISNULL(sum(ReceiveQuantity), 0) FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID
        AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID AND ToReplace = 1 AND ReturnInstID = 0 AND DisposeInstID = 0 AND ReplaceInstID = 0
    SELECT @Settled = ISNULL(sum(ReceiveQuantity), 0) + @ReceiveQuantity FROM MaterialReceive WHERE ReplaceInstID <> 0
        AND DiscrepancyInstID = @DiscrepancyInstID AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID
    IF @Discrepancy < 0
        SET @Discrepancy = 0 - @Discrepancy
    IF @Settled < 0
        SET @Settled = 0 - @Settled
    IF @Settled > @Discrepancy
        RETURN -104
    -- The line already under this instruction takes the quantity; -100 names that row, done as 0 is.
    SELECT @ReceiveID = ISNULL(max(ReceiveID), 0) FROM MaterialReceive WHERE ReplaceInstID = @ReplaceInstID AND DiscrepancyInstID = @DiscrepancyInstID
        AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID
    IF @ReceiveID > 0
    BEGIN
        UPDATE MaterialReceive SET ReceiveQuantity = ReceiveQuantity + @ReceiveQuantity WHERE ReceiveID = @ReceiveID
        RETURN -100
    END
    SELECT @ReceiveID = ISNULL(max(ReceiveID), 0) + 1 FROM MaterialReceive
    INSERT INTO MaterialReceive (ReceiveID, ReceiveInstID, PurchaseID, DiscrepancyInstID, ReturnInstID, DisposeInstID, ReplaceInstID,
        ReceiveQuantity, ReceiveNote, ShipToStock, ToDebit, ToReturn, ToDispose, ToReplace, BillDone, DiscrepancyClear)
    VALUES (@ReceiveID, @ReceiveInstID, @PurchaseID, @DiscrepancyInstID, 0, 0, @ReplaceInstID,
        @ReceiveQuantity, @ReceiveNote, @ShipToStock, 0, 0, 0, 0, 0, 0)
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReplace_Correct
    @ReceiveID int,
    @DiscrepancyInstID int,
    @ReceiveInstID int,
    @PurchaseID int,
    @ReceiveQuantity decimal(18,4),
    @ReceiveNote nvarchar(max)
AS
BEGIN
    DECLARE @Discrepancy decimal(18,4)
    DECLARE @Settled decimal(18,4)
    IF NOT EXISTS (SELECT * FROM MaterialReceive WHERE ReceiveID = @ReceiveID AND ReplaceInstID <> 0 AND DiscrepancyInstID = @DiscrepancyInstID)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReceive m INNER JOIN MaterialReplaceInstruction i ON i.ReplaceInstID = m.ReplaceInstID WHERE m.ReceiveID = @ReceiveID AND i.ReplaceInstClear = 1)
        RETURN -108
    IF @ReceiveQuantity IS NULL OR @ReceiveQuantity = 0
        RETURN -106
    SELECT @Discrepancy = ISNULL(sum(ReceiveQuantity), 0) FROM MaterialReceive WHERE DiscrepancyInstID = @DiscrepancyInstID
        AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID AND ToReplace = 1 AND ReturnInstID = 0 AND DisposeInstID = 0 AND ReplaceInstID = 0
    SELECT @Settled = ISNULL(sum(ReceiveQuantity), 0) + @ReceiveQuantity FROM MaterialReceive WHERE ReplaceInstID <> 0 AND ReceiveID <> @ReceiveID
        AND DiscrepancyInstID = @DiscrepancyInstID AND ReceiveInstID = @ReceiveInstID AND PurchaseID = @PurchaseID
    IF @Discrepancy < 0
        SET @Discrepancy = 0 - @Discrepancy
    IF @Settled < 0
        SET @Settled = 0 - @Settled
    IF @Settled > @Discrepancy
        RETURN -104
    UPDATE MaterialReceive
    SET ReceiveQuantity = @ReceiveQuantity,
        ReceiveNote = @ReceiveNote
    WHERE ReceiveID = @ReceiveID
    RETURN 0
END
GO

CREATE PROCEDURE MaterialReplaceInstruction_VerifyInstClear
    @ReplaceInstID int,
    @DiscrepancyInstID int,
    @ReceiveInstID int,
    @PurchaseID int
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM MaterialReplaceInstruction WHERE ReplaceInstID = @ReplaceInstID AND ReplaceInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM MaterialReceive WHERE ReplaceInstID = @ReplaceInstID AND DiscrepancyClear = 0)
        UPDATE MaterialReplaceInstruction SET ReplaceInstClear = 0 WHERE ReplaceInstID = @ReplaceInstID
    ELSE
        UPDATE MaterialReplaceInstruction SET ReplaceInstClear = 1 WHERE ReplaceInstID = @ReplaceInstID
    RETURN 0
END
GO

CREATE PROCEDURE SupplierBillInstruction_Debit_New
    @SupplierID int,
    @PaymentID int,
    @EmployeeID int,
    @OrganizationID int,
    @DebitNo nvarchar(255),
    @BillDate datetime,
    @PaymentDate datetime,
    @DebitPerID int,
    @DebitAttention nvarchar(255),
    @DebitTo nvarchar(255),
    @DebitAddress nvarchar(max),
    @BillRemark nvarchar(max),
    @BillInstID int OUTPUT
AS
BEGIN
    SET @BillInstID = 0
    IF EXISTS (SELECT * FROM SupplierBillInstruction WHERE DebitNo = @DebitNo AND OrganizationID = @OrganizationID)
    BEGIN
        SELECT @BillInstID = BillInstID FROM SupplierBillInstruction WHERE DebitNo = @DebitNo AND OrganizationID = @OrganizationID
        RETURN -100
    END
    IF @SupplierID IS NULL OR @SupplierID <= 0 OR @DebitNo IS NULL OR @DebitNo = N''
        RETURN -106
    IF @PaymentDate < @BillDate
        RETURN -109
    SELECT @BillInstID = ISNULL(max(BillInstID), 0) + 1 FROM SupplierBillInstruction
    INSERT INTO SupplierBillInstruction (BillInstID, SupplierID, PaymentID, EmployeeID, OrganizationID, BillNo, DebitNo, BillDate, PaymentDate,
        DebitPerID, DebitAttention, DebitTo, DebitAddress, BillRemark, BillInstAmount, BillInstPaid, BillPaymentDone, DebitInstPrint)
    VALUES (@BillInstID, @SupplierID, @PaymentID, @EmployeeID, @OrganizationID, N'', @DebitNo, @BillDate, @PaymentDate,
        @DebitPerID, @DebitAttention, @DebitTo, @DebitAddress, @BillRemark, 0, 0, 0, 0)
    RETURN 0
END
GO

CREATE PROCEDURE SupplierBillInstruction_Debit_Update
    @BillInstID int,
    @PaymentID int,
    @EmployeeID int,
    @BillDate datetime,
    @PaymentDate datetime,
    @DebitPerID int,
    @DebitAttention nvarchar(255),
    @DebitTo nvarchar(255),
    @DebitAddress nvarchar(max),
    @BillRemark nvarchar(max)
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM SupplierBillInstruction WHERE BillInstID = @BillInstID AND BillInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM SupplierBillInstruction WHERE BillInstID = @BillInstID AND BillPaymentDone = 1)
        RETURN -108
    IF @PaymentDate < @BillDate
        RETURN -109
    UPDATE SupplierBillInstruction
    SET PaymentID = @PaymentID,
        EmployeeID = @EmployeeID,
        BillDate = @BillDate,
        PaymentDate = @PaymentDate,
        DebitPerID = @DebitPerID,
        DebitAttention = @DebitAttention,
        DebitTo = @DebitTo,
        DebitAddress = @DebitAddress,
        BillRemark = @BillRemark
    WHERE BillInstID = @BillInstID
    RETURN 0
END
GO

CREATE PROCEDURE SupplierBill_Debit_Correct
    @BillID int,
    @BillNote nvarchar(max)
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM SupplierBill WHERE BillID = @BillID AND BillID > 0)
        RETURN -101
    UPDATE SupplierBill SET BillNote = @BillNote WHERE BillID = @BillID
    RETURN 0
END
GO

CREATE PROCEDURE CustomerInvoice_Credit_Correct
    @InvoiceID int,
    @InvoiceNote nvarchar(max)
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM CustomerInvoice WHERE InvoiceID = @InvoiceID AND InvoiceID > 0)
        RETURN -101
    UPDATE CustomerInvoice SET InvoiceNote = @InvoiceNote WHERE InvoiceID = @InvoiceID
    RETURN 0
END
GO

CREATE PROCEDURE ReceiveVarianceInstruction_New
    @CustomerID int,
    @VariancePerID int,
    @EmployeeID int,
    @OrganizationID int,
    @VarianceNo nvarchar(255),
    @VarianceDate datetime,
    @VarianceAttention nvarchar(255),
    @VarianceRemark nvarchar(max),
    @VarianceInstID int OUTPUT
AS
BEGIN
    SET @VarianceInstID = 0
    IF EXISTS (SELECT * FROM DeliveryVarianceInstruction WHERE VarianceNo = @VarianceNo AND OrganizationID = @OrganizationID)
    BEGIN
        SELECT @VarianceInstID = VarianceInstID FROM DeliveryVarianceInstruction WHERE VarianceNo = @VarianceNo AND OrganizationID = @OrganizationID
        RETURN -100
    END
    IF @CustomerID IS NULL OR @CustomerID <= 0 OR @VarianceNo IS NULL OR @VarianceNo = N''
        RETURN -106
    SELECT @VarianceInstID = ISNULL(max(VarianceInstID), 0) + 1 FROM DeliveryVarianceInstruction
    INSERT INTO DeliveryVarianceInstruction (VarianceInstID, CustomerID, VariancePerID, EmployeeID, OrganizationID, VarianceNo, VarianceDate,
        VarianceAttention, VarianceRemark, VarianceInstClear)
    VALUES (@VarianceInstID, @CustomerID, @VariancePerID, @EmployeeID, @OrganizationID, @VarianceNo, @VarianceDate,
        @VarianceAttention, @VarianceRemark, 0)
    RETURN 0
END
GO

CREATE PROCEDURE ReceiveVarianceInstruction_Update
    @VarianceInstID int,
    @VariancePerID int,
    @EmployeeID int,
    @VarianceDate datetime,
    @VarianceAttention nvarchar(255),
    @VarianceRemark nvarchar(max)
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM DeliveryVarianceInstruction WHERE VarianceInstID = @VarianceInstID AND VarianceInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM DeliveryVarianceInstruction WHERE VarianceInstID = @VarianceInstID AND VarianceInstClear = 1)
        RETURN -108
    UPDATE DeliveryVarianceInstruction
    SET VariancePerID = @VariancePerID,
        EmployeeID = @EmployeeID,
        VarianceDate = @VarianceDate,
        VarianceAttention = @VarianceAttention,
        VarianceRemark = @VarianceRemark
    WHERE VarianceInstID = @VarianceInstID
    RETURN 0
END
GO

CREATE PROCEDURE ReceiveVarianceInstruction_Remove
    @VarianceInstID int
AS
BEGIN
    IF NOT EXISTS (SELECT * FROM DeliveryVarianceInstruction WHERE VarianceInstID = @VarianceInstID AND VarianceInstID > 0)
        RETURN -101
    IF EXISTS (SELECT * FROM DeliveryOrder WHERE VarianceInstID = @VarianceInstID)
        RETURN -103
    DELETE FROM DeliveryVarianceInstruction WHERE VarianceInstID = @VarianceInstID
    RETURN 0
END
GO
