Imports BusinessSuite2
Imports VBTests.Forms

Namespace Grids

    ''' <summary>
    ''' The master grids as their forms set them up (ShowColumn, FindBy, SortBy, then LoadX) on rows
    ''' added through EagleClass to the shipped schema: RowCount counts the rows the FindBy filters
    ''' select, and TransferToVariable hands the picked row's values to the ps/pi fields the editors read.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class GridTests

        ''' <summary>Hosts a grid on a shown form, as the editors hold theirs.</summary>
        Private Shared Function Host(ByVal grd As DataGrid) As Form
            ' The form is wider than the 860-wide grid so the grid fits inside it. Showing the
            ' form and pumping messages creates the grid's window handle before any load, filter
            ' or CurrentRowIndex set runs on it. The caller's Using disposes the form, and the
            ' grid goes with it.
            Dim frm As New Form With {.Width = 900, .Height = 500}
            grd.Width = 860
            frm.Controls.Add(grd)
            frm.Show()
            Application.DoEvents()
            Return frm
        End Function

        ''' <summary>The values of one column in the rows the grid holds.</summary>
        Private Shared Function Column(ByVal grd As DataGrid, ByVal sColumn As String) As List(Of Object)
            ' Reads the DataView bound as the grid's DataSource, so it sees only the rows the
            ' current view lets through, in view order. The values come back boxed, which is why
            ' the callers wrap their IDs in CObj before Assert.Contains: that makes the element
            ' type Object on both sides. A DataSource that is not a DataView makes the cast throw.
            Return CType(grd.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) r(sColumn)).ToList()
        End Function

        ''' <summary>
        ''' Adds one communication row with fixed values that the tests later read back through the
        ''' grids. The first street string comes back as ptPlace and the postal code as
        ''' psPostalCode. The three phone strings come back as phone, hand phone and fax. The joined
        ''' string comes back as ptMailAddress, and the final 1 as piAddressFormat. pbSuccess is
        ''' checked before piCommunicationID is read, so a failed insert stops the test instead of
        ''' returning an ID left over from an earlier call.
        ''' </summary>
        Private Shared Function NewCommunication(ByVal clsEagle As EagleClass, ByVal iCountryID As Integer) As Integer
            clsEagle.增通訊("7 Quay Street", "20500", 0, 0, iCountryID, "www.example.org", "555-0100", "555-0101", "555-0102", "desk@example.org", "7 Quay Street" & vbCrLf & "20500", 1, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "communication")
            Return clsEagle.piCommunicationID
        End Function

        ''' <summary>
        ''' Builds two suppliers, one discontinued and one current. It loads the supplier grid with
        ''' each discontinued filter and the company grid with the Supplier group. It then checks
        ''' that TransferToVariable copies the picked row's company, communication and supplier
        ''' values.
        ''' </summary>
        <Fact>
        Public Sub SupplierAndCompanyGrids_LoadTheOrganizationsSuppliers_AndTransferThePickedRow()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            clsEagle.增國家(Global.VBTests.BusinessSuite2.Db.Unique("Country "), EagleClass.ePOP.NONE)
            ' piCountryID is read straight after the call that sets it, before later adds can
            ' change the EagleClass fields.
            Dim iCountryID As Integer = clsEagle.piCountryID
            ' A discontinued supplier first, then the one the grids list newest first.
            clsEagle.增供應商(FormRun.NewCompany(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier ")), 0, FormRun.ORG, 0, "", True, EagleClass.ePOP.NONE)
            ' The discontinued supplier, whose True flag is the second-to-last argument, is kept
            ' so that both loads can check the discontinued filter against it.
            Dim iDisconID As Integer = clsEagle.piSupplierID
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Supplier ")
            clsEagle.增公司(NewCommunication(clsEagle, iCountryID), 0, "C" & sName.GetHashCode, sName, "North", "R-77", "Company note", False, EagleClass.ePOP.NONE)
            Dim iCompanyID As Integer = clsEagle.piCompanyID
            ' This current supplier points at the company just made. The later asserts trace its
            ' note and its company's communication values back through the grid.
            clsEagle.增供應商(iCompanyID, 0, FormRun.ORG, 0, "Supplier note", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "supplier")
            Dim iSupplierID As Integer = clsEagle.piSupplierID

            ' frmSupplier: the organization's suppliers; the Query's Show Discon picks the discontinued ones.
            Dim grdSupplier As New SupplierGrid
            Using frm As Form = Host(grdSupplier)
                With grdSupplier
                    .ShowColumn = SupplierGrid.eGridStyle.Particular_Auto
                    .FindByORGANIZATION_ID = FormRun.ORG
                    .FindByDisconSupplier = SupplierGrid.eBoolean.No
                    .SortBy = SupplierGrid.eSortOrder.SupplierID
                    .LoadSupplier()
                    ' The expected count comes from the same table under the same conditions the
                    ' grid filters by. SupplierID > 0 leaves out rows whose ID is zero or below,
                    ' and RowCount must leave them out too.
                    Assert.Equal(CInt(FormRun.Scalar("SELECT count(*) FROM Supplier WHERE OrganizationID = " & FormRun.ORG & " AND DisconSupplier = 0 AND SupplierID > 0")), .RowCount)
                    ' With FindByDisconSupplier set to No, the discontinued supplier must not be
                    ' among the loaded rows.
                    Assert.DoesNotContain(CObj(iDisconID), Column(grdSupplier, "SupplierID"))
                    ' The search box narrows the loaded rows; the first row left is the one picked.
                    .ViewByCompanyNameBranch = sName
                    Assert.Equal(1, .VisibleRowCount)
                    ' TransferToVariable reads the current row, so the current row is set first.
                    ' Here row 0 is the only row left after narrowing.
                    .CurrentRowIndex = 0
                    .TransferToVariable()
                    Assert.Equal(iSupplierID, .piSupplierID)
                    Assert.Equal(iCompanyID, .piCompanyID)
                    Assert.Equal(iCountryID, .piCountryID)
                    Assert.Equal(sName, .psCompanyName)
                    Assert.Equal("North", .psCompanyBranch)
                    Assert.Equal("R-77", .psRegistrationNo)
                    Assert.Equal("7 Quay Street", .ptPlace)
                    Assert.Equal("20500", .psPostalCode)
                    Assert.Equal("555-0100", .psPhoneNo)
                    Assert.Equal("555-0102", .psFaxNo)
                    Assert.Equal("desk@example.org", .psEmail)
                    Assert.Equal("Supplier note", .ptSupplierNote)
                    ' The 1 passed as the last value to NewCommunication comes back as the address
                    ' format.
                    Assert.Equal(1, .piAddressFormat)
                    Assert.False(.pbDisconSupplier)

                    ' The reload keeps the organization filter but turns the discontinued filter
                    ' around and sorts by ID descending. Every row left is then discontinued, and
                    ' row 0 is the newest of them.
                    .FindByDisconSupplier = SupplierGrid.eBoolean.Yes
                    .SortBy = SupplierGrid.eSortOrder.SupplierID_DESC
                    .LoadSupplier()
                    Assert.Contains(CObj(iDisconID), Column(grdSupplier, "SupplierID"))
                    ' The current supplier drops out under the Yes filter, which shows the filter
                    ' selects and does not only sort.
                    Assert.DoesNotContain(CObj(iSupplierID), Column(grdSupplier, "SupplierID"))
                    .CurrentRowIndex = 0
                    .TransferToVariable()
                    ' Any row under this filter would give True. Row 0 is used as the forms pick
                    ' it after a load.
                    Assert.True(.pbDisconSupplier)
                End With
                frm.Close()
            End Using

            ' frmCompany with the Supplier group: the companies the organization's suppliers are.
            Dim grdCompany As New CompanyGrid
            Using frm As Form = Host(grdCompany)
                With grdCompany
                    .ShowColumn = CompanyGrid.eGridStyle.Particular_Auto
                    ' Companies are found through the organization and the Supplier group, not
                    ' through a single supplier.
                    .FindByMasterORGANIZATION_IDs = FormRun.ORG
                    .FindByCompanyGroup = CompanyGrid.eCompanyGroup.Supplier
                    .SortBy = CompanyGrid.eSortOrder.CompanyID_DESC
                    .LoadCompany()
                    ' The count takes distinct CompanyIDs, because one company can be a supplier
                    ' more than once and the grid lists each company once.
                    Assert.Equal(CInt(FormRun.Scalar("SELECT count(DISTINCT CompanyID) FROM Supplier WHERE OrganizationID = " & FormRun.ORG & " AND CompanyID > 0")), .RowCount)
                    .CurrentRowIndex = 0
                    .TransferToVariable()
                    Assert.Equal(iCompanyID, .piCompanyID)
                    ' The name-and-branch value is the company name followed by the branch in
                    ' parentheses, with no space between them. For example, a name ending in
                    ' "Supplier x" gives "Supplier x(North)".
                    Assert.Equal(sName & "(North)", .psCompanyNameBranch)
                    Assert.Equal(sName, .psCompanyName)
                    Assert.Equal("North", .psCompanyBranch)
                    Assert.Equal("C" & sName.GetHashCode, .psCompanyCode)
                    Assert.Equal(iCountryID, .piCountryID)
                    ' Only the prefix is checked, because Unique adds its own suffix to "Country
                    ' ".
                    Assert.StartsWith("Country ", .psCountryName)
                    Assert.Equal("www.example.org", .psWebSite)
                    Assert.Equal("555-0101", .psHandPhone)
                    Assert.Equal("Company note", .ptCompanyNote)
                    ' The mail address is the combined street and postal code string that
                    ' NewCommunication saved, line break included.
                    Assert.Equal("7 Quay Street" & vbCrLf & "20500", .ptMailAddress)
                End With
                frm.Close()
            End Using
        End Sub

        <Fact>
        Public Sub PersonEmployeeAndUserGrids_FindThePerson_AndTransferThePickedRow()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sFullName As String = Global.VBTests.BusinessSuite2.Db.Unique("Grace ")
            clsEagle.增人物(NewCommunication(clsEagle, 0), 0, 0, sFullName, "Grace", "Hopper", "ID" & sFullName, "Person note", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "person")
            Dim iPersonID As Integer = clsEagle.piPersonID

            ' frmPerson: persons of the organization (or of none), newest first.
            Dim grdPerson As New PersonGrid
            Using frm As Form = Host(grdPerson)
                With grdPerson
                    .ShowColumn = PersonGrid.eGridStyle.Particular_Auto
                    .FindByMasterORGANIZATION_IDs = FormRun.ORG
                    .FindByDisconPerson = PersonGrid.eBoolean.No
                    .SortBy = PersonGrid.eSortOrder.PersonID_DESC
                    .LoadPerson()
                    ' Other persons of the organization may already exist, so only a lower bound
                    ' is checked. The descending PersonID sort puts the person just added at row
                    ' 0.
                    Assert.True(.RowCount >= 1)
                    .CurrentRowIndex = 0
                    .TransferToVariable()
                    Assert.Equal(iPersonID, .piPersonID)
                    Assert.Equal(sFullName, .psFullName)
                    Assert.Equal("Grace", .psGivenName)
                    Assert.Equal("Hopper", .psSurname)
                    Assert.Equal("ID" & sFullName, .psIdentityNo)
                    ' No user was made for this person, so the user name comes back empty.
                    Assert.Equal("", .psUserName)
                    Assert.Equal("7 Quay Street", .ptPlace)
                    Assert.Equal("desk@example.org", .psEmail)
                    Assert.Equal("Person note", .ptPersonNote)
                End With
                frm.Close()
            End Using

            ' The Employee Editor makes the person an employee; frmEmployeeQuery finds it by name.
            ' The editor saves a photo and signature always (its blank placeholder when there is none).
            Dim gPhoto() As Byte = {137, 80, 78, 71}
            clsEagle.增員工(iPersonID, FormRun.ORG, "E" & sFullName, #3/4/1990#, #1/5/2026#, #12/31/2050#, "Alan", "Ada", "Employee note", False, gPhoto, gPhoto, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "employee")
            Dim iEmployeeID As Integer = clsEagle.piEmployeeID
            Dim grdEmployee As New EmployeeGrid
            Using frm As Form = Host(grdEmployee)
                With grdEmployee
                    .ShowColumn = EmployeeGrid.eGridStyle.Particular_Auto
                    .SortBy = EmployeeGrid.eSortOrder.EmployeeNo
                    .FindByORGANIZATION_ID = FormRun.ORG
                    ' The full name is unique, so together with the organization filter exactly
                    ' one row is expected.
                    .FindByFullName = sFullName
                    .FindByDisconEmployee = EmployeeGrid.eBoolean.No
                    .LoadEmployee()
                    Assert.Equal(1, .RowCount)
                    .CurrentRowIndex = 0
                    .TransferToVariable()
                    Assert.Equal(iEmployeeID, .piEmployeeID)
                    Assert.Equal(iPersonID, .piPersonID)
                    Assert.Equal(sFullName, .psFullName)
                    Assert.Equal("E" & sFullName, .psEmployeeNo)
                    Assert.Equal("ID" & sFullName, .psIdentityNo)
                    Assert.Equal(#3/4/1990#, .pyDateBirth)
                    Assert.Equal(#1/5/2026#, .pyDateJoin)
                    ' A serving employee has no leaving date: the grid hands out 31 Dec 2078.
                    Assert.Equal(#12/31/2078#, .pyDateLeft)
                    Assert.Equal("7 Quay Street", .ptPlace)
                    Assert.Equal("555-0100", .psPhoneNo)
                    Assert.Equal("Alan", .psEmergencyContact)
                    Assert.Equal("Ada", .psContactPerson)
                    Assert.Equal("Employee note", .ptEmployeeNote)
                    Assert.Equal("Person note", .ptPersonNote)
                    Assert.Equal("", .psUserName)
                    Assert.False(.pbDisconEmployee)
                    ' xUnit compares two arrays element by element, so this checks the stored
                    ' bytes, not the array reference.
                    Assert.Equal(gPhoto, .pgEmployeePhoto)

                    ' The employee was saved with its discontinued flag False, so reloading with
                    ' the Yes filter must find no row for this name.
                    .FindByDisconEmployee = EmployeeGrid.eBoolean.Yes
                    .LoadEmployee()
                    Assert.Equal(0, .RowCount)
                End With
                frm.Close()
            End Using

            ' frmUser: the organization's employees, newest first.
            Dim grdUser As New UserGrid
            Using frm As Form = Host(grdUser)
                With grdUser
                    .ShowColumn = UserGrid.eGridStyle.User_Auto
                    .FindByMasterORGANIZATION_IDs = FormRun.ORG
                    ' A master company ID of 0 comes with the Organization company group set just
                    ' below. These settings follow the order frmUser uses before its load.
                    .FindByMasterCompanyID = 0
                    .FindByDisconPerson = UserGrid.eBoolean.No
                    ' frmUser's load checks the Organization group.
                    .濾CompanyGroup = UserGrid.eCompanyGroup.Organization
                    .SortBy = UserGrid.eSortOrder.PersonID_DESC
                    .LoadUser()
                    ' As frmUser reads it after a load: the first row is current.
                    .TransferToVariable()
                    Assert.Equal(iPersonID, .piPersonID)
                    Assert.Equal(sFullName, .psFullName)
                    Assert.Equal("ID" & sFullName, .psIdentityNo)
                    Assert.Equal("", .psUserName)
                    ' The personnel department flag was never set for this person, so it comes
                    ' back False.
                    Assert.False(.pbPersonnelDept)
                End With
                frm.Close()
            End Using
        End Sub

        ''' <summary>frmBasicItem saves an item without a photo; the Item editor's grid hands its row over all the same.</summary>
        <Fact>
        Public Sub ItemGrid_TransfersAnItemSavedWithoutPhoto()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Bolt ")
            ' Nothing is passed in the photo position. The test checks that the grid can still
            ' transfer a row whose photo is missing.
            clsEagle.增項目(EagleClass.eUpdate.Basic, 0, 0, "", sName, "M6", False, "", "", "", "", Nothing, False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "item")
            Dim iItemID As Integer = clsEagle.piItemID
            Dim grdItem As New ItemGrid
            Using frm As Form = Host(grdItem)
                With grdItem
                    .ShowColumn = ItemGrid.eGridStyle.FullList_Auto
                    .SortBy = ItemGrid.eSortOrder.ItemID
                    .LoadItem()
                    ' The item list is loaded in full and then narrowed by the unique name, so one
                    ' visible row means the name matched.
                    .ViewByItemNameNo = sName
                    Assert.Equal(1, .VisibleRowCount)
                    .CurrentRowIndex = 0
                    .TransferToVariable()
                    Assert.Equal(iItemID, .piItemID)
                    ' The name-and-number value joins the item name and its number with one space,
                    ' for example "Bolt x" and "M6" give "Bolt x M6".
                    Assert.Equal(sName & " M6", .psItemNameNo)
                    ' With no photo stored, the transferred photo is Nothing, not an empty array.
                    Assert.Null(.pgItemPhoto)
                End With
                frm.Close()
            End Using
        End Sub

        ''' <summary>frmCustomerQuery's search box: a customer whose name holds a per cent sign is found by its name.</summary>
        <Fact>
        Public Sub CustomerGrid_FindsACustomerByANameWithAPercentSign()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' The unique name contains a percent sign. The search box must match it as an ordinary
            ' character, so the one customer is still the only visible row.
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Save 5% ")
            clsEagle.增客戶(FormRun.NewCompany(clsEagle, sName), 0, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "customer")
            Dim grdCustomer As New CustomerGrid
            Using frm As Form = Host(grdCustomer)
                With grdCustomer
                    .ShowColumn = CustomerGrid.eGridStyle.Particular_Auto
                    .FindByORGANIZATION_ID = FormRun.ORG
                    .FindByDisconCustomer = CustomerGrid.eBoolean.No
                    .LoadCustomer()
                    .ViewByCompanyNameBranch = sName
                    Assert.Equal(1, .VisibleRowCount)
                End With
                frm.Close()
            End Using
        End Sub

        ''' <summary>A material of the organization, its item made without a photo (as imported rows are); returns its MaterialID.</summary>
        Private Shared Function NewMaterial(ByVal sName As String) As Integer
            ' The next ID is max plus 1. ISNULL gives 1 when the table is empty. This relies on no
            ' other insert running between the read and the insert.
            Dim iItemID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(ItemID), 0) + 1 FROM Item"))
            ' Only ID and name are inserted. The photo column and the rest are left out, as with
            ' rows written outside the editors.
            FormRun.Scalar("INSERT INTO Item (ItemID, ItemName) VALUES (" & iItemID & ", N'" & sName & "')")
            Dim iMaterialID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(MaterialID), 0) + 1 FROM Material"))
            ' The material links the new item to the test organization. The grids filter by that
            ' organization.
            FormRun.Scalar("INSERT INTO Material (MaterialID, ItemID, OrganizationID) VALUES (" & iMaterialID & ", " & iItemID & ", " & FormRun.ORG & ")")
            Return iMaterialID
        End Function

        <Fact>
        Public Sub MaterialGrid_TransfersAMaterialWhoseItemHasNoPhoto()
            FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Bolt ")
            Dim iMaterialID As Integer = NewMaterial(sName)
            Dim grd As New MaterialGrid
            Using frm As Form = Host(grd)
                With grd
                    .ShowColumn = MaterialGrid.eGridStyle.FullList_Auto
                    ' Filtering by the new MaterialID leaves exactly one row, so row 0 is the
                    ' material just made.
                    .FindByMaterialID = iMaterialID
                    .LoadMaterial()
                    .CurrentRowIndex = 0
                    .TransferToVariable()
                    Assert.Equal(iMaterialID, .piMaterialID)
                    Assert.Equal(sName, .psItemName)
                    Assert.Null(.pgItemPhoto)
                End With
                frm.Close()
            End Using
        End Sub

        <Fact>
        Public Sub MaterialGrid_SearchBoxFindsANameWithAnAsterisk()
            FormRun.Eagle()
            ' The name contains an asterisk. The search box must treat it as a plain character, so
            ' exactly one row stays visible.
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Timber 2*4 ")
            NewMaterial(sName)
            Dim grd As New MaterialGrid
            Using frm As Form = Host(grd)
                With grd
                    .ShowColumn = MaterialGrid.eGridStyle.FullList_Auto
                    .FindByORGANIZATION_ID = FormRun.ORG
                    .LoadMaterial()
                    .ViewByItemNameNo = sName
                    Assert.Equal(1, .VisibleRowCount)
                End With
                frm.Close()
            End Using
        End Sub

        ''' <summary>A transaction of today on a new account of the organization; returns its TransactID.</summary>
        Private Shared Function NewTransact(ByVal bContra As Boolean) As Integer
            ' Each call makes its own account, so the two transactions differ only in their Contra
            ' flag.
            Dim iAccountID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(AccountID), 0) + 1 FROM Account"))
            FormRun.Scalar("INSERT INTO Account (AccountID, AccountName, OrganizationID, CurrencyID) VALUES (" & iAccountID & ", N'Cash', " & FormRun.ORG & ", 0)")
            Dim iTransactID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(TransactID), 0) + 1 FROM Transact"))
            FormRun.Scalar("INSERT INTO Transact (TransactID, AccountID, TransactDebit, TransactDate, TransactDescription, Contra) VALUES (" &
                           iTransactID & ", " & iAccountID & ", 10, '" & Date.Today.ToString("yyyy-MM-dd") & "', N'Grid test', " & If(bContra, 1, 0) & ")")
            Return iTransactID
        End Function

        <Fact>
        Public Sub VoucherGrid_LeavesOutContraTransactions_AsfrmVoucherAsks()
            FormRun.Eagle()
            Dim iPlainID As Integer = NewTransact(False)
            Dim iContraID As Integer = NewTransact(True)
            Dim grd As New VoucherGrid
            Using frm As Form = Host(grd)
                With grd
                    .ShowColumn = VoucherGrid.eGridStyle.Voucher_Auto
                    .FindByAccountOrgID = FormRun.ORG
                    .FindByTransactID = 0
                    .FindFromTransactDate = Date.Today
                    .FindTillTransactDate = Date.Today
                    ' With Contra set to No, the plain transaction must appear and the contra one
                    ' must not, though both lie in the same date range and organization.
                    .FindByContra = VoucherGrid.eBoolean.No
                    .LoadVoucher()
                    Assert.Contains(CObj(iPlainID), Column(grd, "TransactID"))
                    Assert.DoesNotContain(CObj(iContraID), Column(grd, "TransactID"))
                End With
                frm.Close()
            End Using
        End Sub

        <Fact>
        Public Sub ReceiveDiscrepancyGrid_AllDiscrepancyLeavesOutADebitAlreadyBilled()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim iSupplierID As Integer = FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
            ' Both discrepancies belong to the same supplier and differ only in their quantity.
            Dim iOpenID As Integer = FormRun.NewDiscrepancy(clsEagle, iSupplierID, -2D, False, False, True, False)
            Dim iBilledID As Integer = FormRun.NewDiscrepancy(clsEagle, iSupplierID, -3D, False, False, True, False)
            ' The debit note bills the shortage, as frmDiscrepancyDebitNote does.
            FormRun.Scalar("UPDATE MaterialReceive SET BillDone = 1 WHERE ReceiveID = " & iBilledID)
            ' As frmReceivingDiscrepancy loads it.
            Dim grd As New ReceiveDiscrepancyGrid
            Using frm As Form = Host(grd)
                With grd
                    .ShowColumn = ReceiveDiscrepancyGrid.eGridStyle.ReceiveDiscrepancy_Auto
                    .FindByBillOrgID = FormRun.ORG
                    .FindByDiscrepancyType = ReceiveDiscrepancyGrid.eDiscrepancyType.AllDiscrepancy
                    ' The range is today only, which covers the discrepancies made above.
                    .FindFromDiscrepancyDate = Date.Today
                    .FindTillDiscrepancyDate = Date.Today
                    .LoadReceiveDiscrepancy()
                    Assert.Contains(CObj(iOpenID), Column(grd, "ReceiveID"))
                    Assert.DoesNotContain(CObj(iBilledID), Column(grd, "ReceiveID"))
                End With
                frm.Close()
            End Using
        End Sub

        <Fact>
        Public Sub SoftwareAndDirectoryRecordGrids_TransferARecordSavedWithoutADate()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' A dated record added as the program adds it, then one the table holds with no date.
            Dim iSiteID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(SoftwareSiteID), 0) + 1 FROM SoftwareRecord"))
            clsEagle.增軟件紀錄(iSiteID, 1, "1.0", Date.Today.AddDays(-3), "Dated", "Dated note", True, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "software record")
            ' No ISNULL is needed here: the record added just above guarantees the table has at
            ' least one row.
            Dim iSoftwareAddID As Integer = CInt(FormRun.Scalar("SELECT max(SoftwareAddID) + 1 FROM SoftwareRecord"))
            ' The date column is left out of the insert, so this row has no date of its own.
            FormRun.Scalar("INSERT INTO SoftwareRecord (SoftwareAddID, SoftwareSiteID, SoftwareID, SoftwareVersion, SoftwareAddCategory, SoftwareAddNote, SoftwareListed) VALUES (" &
                           iSoftwareAddID & ", " & iSiteID & ", 2, N'2.0', N'Undated', N'Undated note', 0)")
            ' The directory table gets the same two rows: one dated record through EagleClass,
            ' then one inserted without a date.
            Dim iListID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(DirectoryListID), 0) + 1 FROM DirectoryRecord"))
            clsEagle.增目錄紀錄(iListID, 1, Date.Today.AddDays(-3), "Dated", "Dated note", True, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "directory record")
            Dim iDirectoryAddID As Integer = CInt(FormRun.Scalar("SELECT max(DirectoryAddID) + 1 FROM DirectoryRecord"))
            FormRun.Scalar("INSERT INTO DirectoryRecord (DirectoryAddID, DirectoryListID, WebID, DirectoryAddCategory, DirectoryAddNote, DirectoryListed) VALUES (" &
                           iDirectoryAddID & ", " & iListID & ", 2, N'Undated', N'Undated note', 0)")

            ' The undated row is picked after the dated one: it gets today, and its own category and note.
            Dim grdSoftware As New SoftwareRecordGrid
            Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As Form = Host(grdSoftware)
                With grdSoftware
                    .ShowColumn = SoftwareRecordGrid.eGridStyle.FullList_Auto
                    .FindBySoftwareSiteID = iSiteID
                    .SortBy = SoftwareRecordGrid.eSortOrder.SoftwareAddID
                    .LoadSoftwareRecord()
                    Assert.Equal(2, .RowCount)
                    ' The dated row is transferred first so its values are in the fields. The
                    ' second transfer then shows that the undated row replaces them and does not
                    ' leave the dated row's category and note behind.
                    .CurrentRowIndex = 0
                    .TransferToVariable()
                    .CurrentRowIndex = 1
                    .TransferToVariable()
                    Assert.Empty(drv.Messages)
                    Assert.Equal(iSoftwareAddID, .piSoftwareAddID)
                    ' A row without a date comes back as today's date.
                    Assert.Equal(Date.Today, .pySoftwareAddDate)
                    Assert.Equal("Undated", .psSoftwareAddCategory)
                    Assert.Equal("Undated note", .ptSoftwareAddNote)
                End With
                frm.Close()
            End Using
            Dim grdDirectory As New DirectoryRecordGrid
            Using frm As Form = Host(grdDirectory)
                With grdDirectory
                    .ShowColumn = DirectoryRecordGrid.eGridStyle.FullList_Auto
                    ' The list ID is new, so only the two directory records made above match the
                    ' filter.
                    .FindByDirectoryListID = iListID
                    .SortBy = DirectoryRecordGrid.eSortOrder.DirectoryAddID
                    .LoadDirectoryRecord()
                    Assert.Equal(2, .RowCount)
                    .CurrentRowIndex = 0
                    .TransferToVariable()
                    .CurrentRowIndex = 1
                    .TransferToVariable()
                    Assert.Equal(iDirectoryAddID, .piDirectoryAddID)
                    ' As with the software record, the row without a date is handed out with
                    ' today's date.
                    Assert.Equal(Date.Today, .pyDirectoryAddDate)
                    Assert.Equal("Undated", .psDirectoryAddCategory)
                    Assert.Equal("Undated note", .ptDirectoryAddNote)
                End With
                frm.Close()
            End Using
        End Sub
    End Class
End Namespace
