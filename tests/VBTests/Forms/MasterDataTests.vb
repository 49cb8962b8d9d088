Imports BusinessSuite2

Namespace Forms

    ''' <summary>
    ''' In Charge corrects the note alone; Unit Edit corrects the unit it has just added and the one it
    ''' shows after a Delete; Material and Product Query list a discontinued item under Discontinued only;
    ''' an editor's Add after one refused as a duplicate adds a new record; the Employee editor keeps a new
    ''' entry over a switch to its Communication tab and clears its fields on Next with a search name or Show Left set; Product's Correct and Employee's Add store the photo as saved;
    ''' Position's Old box, ticked and cleared on a new entry, gives the Till back; Product Content Query lists
    ''' no content while its product list is empty; the first account of an organization starts in the
    ''' default currency; Material's Add after a name typed over a picked item adds a new item; Signature
    ''' closes without asking after a cancelled Load Image; Site Builder leaves out an image whose Show Image is cleared;
    ''' Edit Bank corrects the bank picked after another; Material's Delete offers only the material when its product is used.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class MasterDataTests

        ''' <summary>
        ''' Links a new person and company in an In Charge record, then opens the form on that
        ''' company. Only the note is changed, and Correct must store it on that same record.
        ''' </summary>
        <Fact>
        Public Sub InCharge_CorrectsTheNoteAlone()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("N")
            Dim iCompanyID As Integer = FormRun.NewCompany(clsEagle, sName)
            clsEagle.增人物(0, 0, 0, sName, sName, "", sName, "", False, EagleClass.ePOP.NONE)
            ' The record's ID is left in piInchargeID, which the final query reads back.
            clsEagle.增負責(clsEagle.piPersonID, iCompanyID, 0, 0, "", EagleClass.ePOP.NONE)
            Dim frm As New frmIncharge
            ' riCompanyID is a private field set by reflection before Show, so the form has the
            ' company when it first loads.
            FormRun.SetField(frm, "riCompanyID", iCompanyID)
            Using drv As New Global.VBTests.FirstRun.DialogDriver
                frm.Show()
                Application.DoEvents()
                FormRun.Find(Of TextBox)(frm, "txtInchargeNote").Text = "buyer"
                FormRun.Click(frm, "btnCorrect")
                frm.Close()
                ' Messages are checked inside the Using, before DialogDriver is disposed.
                Assert.Empty(drv.Messages)
            End Using
            Assert.Equal("buyer", FormRun.Scalar("SELECT InchargeNote FROM Incharge WHERE InchargeID = " & clsEagle.piInchargeID))
        End Sub

        ''' <summary>
        ''' A new unit is added and at once renamed. The rename must land on the unit just added,
        ''' which is found afterwards by its unique sign.
        ''' </summary>
        <Fact>
        Public Sub Unit_CorrectRightAfterAdd_RenamesTheNewUnit()
            ' Only the program settings that Eagle applies are needed here; the form does its own
            ' saving.
            FormRun.Eagle()
            Dim sSign As String = Global.VBTests.BusinessSuite2.Db.Unique("B")
            ' VB disposes the Using resources in reverse order, so frm goes before drv and any
            ' dialog raised on closing is still answered.
            Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As frmUnit = FormRun.Open(Of frmUnit)()
                FormRun.Find(Of ComboBox)(frm, "fcbUnitSign").Text = sSign
                FormRun.Find(Of TextBox)(frm, "txtUnitName").Text = "Box of 100"
                FormRun.Click(frm, "btnAdd")
                FormRun.Find(Of TextBox)(frm, "txtUnitName").Text = "Box (100 pcs)"
                FormRun.Click(frm, "btnCorrect")
                frm.Close()
                Assert.Empty(drv.Messages)
            End Using
            Assert.Equal("Box (100 pcs)", FormRun.Scalar("SELECT UnitName FROM Unit WHERE UnitSign = N'" & sSign & "'"))
        End Sub

        ''' <summary>
        ''' Two units are added and the second is deleted from the form, which then shows some other
        ''' unit. Correct must rename that shown unit, whose ID is read from the combo box right
        ''' after Delete.
        ''' </summary>
        <Fact>
        Public Sub Unit_CorrectAfterDelete_RenamesTheShownUnit()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim iShownID As Integer
            clsEagle.增單位(Global.VBTests.BusinessSuite2.Db.Unique("B"), "Box", EagleClass.ePOP.NONE)
            clsEagle.增單位(Global.VBTests.BusinessSuite2.Db.Unique("K"), "Kilogram", EagleClass.ePOP.NONE)
            ' MessageAnswer OK confirms the delete prompt; exactly one message, that prompt, is
            ' allowed.
            Using drv As New Global.VBTests.FirstRun.DialogDriver With {.MessageAnswer = DialogResult.OK}, frm As frmUnit = FormRun.Open(Of frmUnit)()
                Dim fcbUnitSign As ComboBox = FormRun.Find(Of ComboBox)(frm, "fcbUnitSign")
                ' piUnitID holds the unit added last, the Kilogram one.
                fcbUnitSign.SelectedValue = clsEagle.piUnitID
                FormRun.Click(frm, "btnDelete")
                iShownID = CInt(fcbUnitSign.SelectedValue)
                FormRun.Find(Of TextBox)(frm, "txtUnitName").Text = "Carton"
                FormRun.Click(frm, "btnCorrect")
                frm.Close()
                Assert.Equal(1, drv.Messages.Count)
            End Using
            Assert.Equal("Carton", FormRun.Scalar("SELECT UnitName FROM Unit WHERE UnitID = " & iShownID))
        End Sub

        ''' <summary>
        ''' A discontinued item in organization 24 must be absent from the Material or Product query
        ''' until Discontinued is ticked, and then listed as the only row.
        ''' </summary>
        <Theory>
        <InlineData("Material")>
        <InlineData("Product")>
        Public Sub Query_ListsTheDiscontinuedUnderDiscontinuedOnly(ByVal sKind As String)
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' An organization of its own: the query lists only this item.
            mdiBusinessSuite2.ORGANIZATION_ID = 24
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", Global.VBTests.BusinessSuite2.Db.Unique("Old "), "P1", False, gItemPhoto:=New Byte() {}, ePopMessage:=EagleClass.ePOP.NONE)
            If sKind = "Material" Then clsEagle.增材料(clsEagle.piItemID, 24, 0, "", True, EagleClass.ePOP.NONE)
            If sKind = "Product" Then clsEagle.增產品(clsEagle.piItemID, 24, 0, "", True, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)

            ' The form is opened by name as frmMaterialQuery or frmProductQuery; their grid and
            ' check box names follow the same pattern.
            Using frm As Form = FormRun.Open("frm" & sKind & "Query")
                ' Before the tick, the only item in organization 24 is discontinued, so the grid
                ' is empty.
                Assert.Equal(0, FormRun.Find(Of DataGrid)(frm, "grd" & sKind).VisibleRowCount)
                FormRun.Find(Of CheckBox)(frm, "chkDiscon" & sKind).Checked = True
                Assert.Equal(1, FormRun.Find(Of DataGrid)(frm, "grd" & sKind).VisibleRowCount)
                frm.Close()
            End Using
        End Sub

        ''' <summary>Customer (and Supplier) keep the company 增公司 hands back, Material (and Product) the item 增項目 does.</summary>
        <Theory>
        <InlineData("Customer", "txtPlace", "Company")>
        <InlineData("Material", "dcbMaterialNo", "Item")>
        Public Sub Add_AfterOneRefusedAsDuplicate_AddsANewRecord(ByVal sKind As String, ByVal sRequired As String, ByVal sBase As String)
            ' For each kind, a name already in use is typed and Add is refused; then a new name is
            ' typed and Add must create a second record. Afterwards each of the two names has
            ' exactly one record of that kind.
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sOld As String = Global.VBTests.BusinessSuite2.Db.Unique("Omega "), sNew As String = Global.VBTests.BusinessSuite2.Db.Unique("Tau ")
            Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As Form = FormRun.Open("frm" & sKind)
                ' Next readies the form for a new entry before the duplicate is made.
                FormRun.Click(frm, "btnNext")
                ' Made after the form loaded its name lists, so the typed name picks nothing from them.
                If sKind = "Customer" Then clsEagle.增客戶(FormRun.NewCompany(clsEagle, sOld), 0, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
                If sKind = "Material" Then clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sOld, "P1", False, gItemPhoto:=New Byte() {}, ePopMessage:=EagleClass.ePOP.NONE)
                If sKind = "Material" Then clsEagle.增材料(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
                ' sRequired is the other field the editor needs before Add, filled with P1. It is
                ' the place for Customer and the material number for Material.
                FormRun.Find(Of Control)(frm, sRequired).Text = "P1"
                ' Refused as a duplicate, then added under a new name.
                For Each sName As String In {sOld, sNew}
                    ' The first pass types the existing name. The second types sNew into whatever
                    ' state the refusal left.
                    FormRun.Find(Of ComboBox)(frm, "dcb" & sKind & "Name").Text = sName
                    FormRun.Click(frm, "btnAdd")
                Next
                frm.Close()
            End Using
            For Each sName As String In {sOld, sNew}
                ' Joins the kind's table to its base table on the base ID and counts rows per
                ' name, e.g. Customer r JOIN Company b ON b.CompanyID = r.CompanyID WHERE
                ' b.CompanyName = sOld. A count of 1 for each name means the refused Add wrote
                ' nothing and the second Add made its own record.
                Assert.Equal(1, CInt(FormRun.Scalar("SELECT count(*) FROM " & sKind & " r JOIN " & sBase & " b ON b." & sBase & "ID = r." & sBase & "ID WHERE b." & sBase & "Name = N'" & sName & "'")))
            Next
        End Sub

        ''' <summary>
        ''' Two employees are entered in turn. For each, the tab moves to Communication between
        ''' typing the name and pressing Add, and the second employee must be saved with the e-mail
        ''' typed on that tab.
        ''' </summary>
        <Fact>
        Public Sub Employee_NewEntryTypedBeforeATabSwitch_IsAdded()
            FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Linus ")
            Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As frmEmployee = FormRun.Open(Of frmEmployee)()
                ' The first is added with the grid empty or not; the second with it listed.
                For Each sEntry As String In {" A", " B"}
                    ' Each entry starts on the first tab, where the name fields are.
                    FormRun.Find(Of TabControl)(frm, "tbcEmployee").SelectedIndex = 0
                    FormRun.Click(frm, "btnNext")
                    FormRun.Find(Of TextBox)(frm, "txtFullName").Text = sName & sEntry
                    FormRun.Find(Of TextBox)(frm, "txtIdentityNo").Text = "ID" & sName & sEntry
                    FormRun.Find(Of TabControl)(frm, "tbcEmployee").SelectedIndex = 1
                    FormRun.Find(Of TextBox)(frm, "txtEmail").Text = "desk@example.org"
                    FormRun.Click(frm, "btnAdd")
                Next
                frm.Close()
            End Using
            ' Checks the second entry through vEmployee_Communication, found by the full name
            ' sName & " B".
            Assert.Equal("desk@example.org", FormRun.Scalar("SELECT Email FROM vEmployee_Communication WHERE FullName = N'" & sName & " B'"))
        End Sub

        ''' <summary>
        ''' After an Add, Next must empty the full name both when a search name is typed and when
        ''' Show Left is ticked.
        ''' </summary>
        <Fact>
        Public Sub Employee_NextWithASearchNameOrShowLeft_ClearsTheForm()
            FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Ada ")
            Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As frmEmployee = FormRun.Open(Of frmEmployee)()
                FormRun.Click(frm, "btnNext")
                FormRun.Find(Of TextBox)(frm, "txtFullName").Text = sName
                FormRun.Find(Of TextBox)(frm, "txtIdentityNo").Text = "ID" & sName
                FormRun.Find(Of TextBox)(frm, "txtEmail").Text = "desk@example.org"
                FormRun.Click(frm, "btnAdd")
                ' Typed before Next, so the search filter is in force when Next runs.
                FormRun.Find(Of TextBox)(frm, "txtSearchFullName").Text = sName
                FormRun.Click(frm, "btnNext")
                Assert.Equal("", FormRun.Find(Of TextBox)(frm, "txtFullName").Text)
                ' Show Left is ticked with the search name still present, so the second Next runs
                ' with both set.
                FormRun.Find(Of CheckBox)(frm, "chkShowDisconEmployee").Checked = True
                FormRun.Click(frm, "btnNext")
                Assert.Equal("", FormRun.Find(Of TextBox)(frm, "txtFullName").Text)
                frm.Close()
            End Using
        End Sub

        ''' <summary>Item: the photo Add and Correct store is the image's bytes alone, without the stream's spare capacity.</summary>
        <Fact>
        Public Sub Item_PhotoBytes_AreTheImageAlone()
            ' Builds an 8 by 8 PNG and loads it into the photo box of a frmItem that is never
            ' shown. fxReadPictureBoxToImage must return the same bytes as the image saved again
            ' in its RawFormat to a fresh stream.
            Dim gPng() As Byte
            Using bmp As New Drawing.Bitmap(8, 8), msPng As New IO.MemoryStream
                bmp.Save(msPng, Drawing.Imaging.ImageFormat.Png)
                ' ToArray copies only the written length, not the rest of the stream's buffer.
                gPng = msPng.ToArray
            End Using
            Using frm As New frmItem
                Dim picPhoto As PictureBox = FormRun.Find(Of PictureBox)(frm, "picItemPhoto")
                ' The image goes on reading from its stream, so that stream is left open.
                picPhoto.Image = Drawing.Image.FromStream(New IO.MemoryStream(gPng))
                Dim gExpected() As Byte
                Using msPhoto As New IO.MemoryStream
                    picPhoto.Image.Save(msPhoto, picPhoto.Image.RawFormat)
                    gExpected = msPhoto.ToArray
                End Using
                ' The method is private to frmItem, so it is found and invoked by reflection with
                ' the picture box as its only argument.
                Dim fxRead As Reflection.MethodInfo = GetType(frmItem).GetMethod("fxReadPictureBoxToImage", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                Assert.Equal(gExpected, CType(fxRead.Invoke(frm, New Object() {picPhoto}), Byte()))
            End Using
        End Sub

        ''' <summary>
        ''' A product in organization 26 whose item has a 4 by 4 PNG photo. After Correct on the
        ''' form stores it back, the photo's last four bytes must still be the PNG's last four.
        ''' </summary>
        <Fact>
        Public Sub Product_Correct_StoresThePhotoWithoutTrailingBytes()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            mdiBusinessSuite2.ORGANIZATION_ID = 26
            Dim gPhoto() As Byte
            Using bmp As New Drawing.Bitmap(4, 4), mst As New IO.MemoryStream
                bmp.Save(mst, Drawing.Imaging.ImageFormat.Png)
                gPhoto = mst.ToArray()
            End Using
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", Global.VBTests.BusinessSuite2.Db.Unique("Lamp "), "P1", False, gItemPhoto:=gPhoto, ePopMessage:=EagleClass.ePOP.NONE)
            Dim iItemID As Integer = clsEagle.piItemID
            clsEagle.增產品(iItemID, 26, 0, "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)
            Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As frmProduct = FormRun.Open(Of frmProduct)()
                FormRun.Click(frm, "btnCorrect")
                frm.Close()
                Assert.Empty(drv.Messages)
            End Using
            ' A PNG ends with its IEND chunk's CRC.
            Dim gStored() As Byte = CType(FormRun.Scalar("SELECT ItemPhoto FROM Item WHERE ItemID = " & iItemID), Byte())
            ' Skip(Length - 4) takes the last four bytes; a stored array carrying extra bytes
            ' after the image would end differently.
            Assert.Equal(New Byte() {&HAE, &H42, &H60, &H82}, gStored.Skip(gStored.Length - 4).ToArray())
        End Sub

        ''' <summary>
        ''' An employee added through the form, with no photo loaded, must still have a stored photo
        ''' that ends as a PNG does.
        ''' </summary>
        <Fact>
        Public Sub Employee_Add_StoresThePhotoWithoutTrailingBytes()
            FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Grace ")
            Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As frmEmployee = FormRun.Open(Of frmEmployee)()
                FormRun.Click(frm, "btnNext")
                FormRun.Find(Of TextBox)(frm, "txtFullName").Text = sName
                FormRun.Find(Of TextBox)(frm, "txtIdentityNo").Text = "ID" & sName
                FormRun.Find(Of TabControl)(frm, "tbcEmployee").SelectedIndex = 1
                FormRun.Find(Of TextBox)(frm, "txtEmail").Text = "desk@example.org"
                FormRun.Click(frm, "btnAdd")
                frm.Close()
            End Using
            ' The photo box holds the form's PNG placeholder, and a PNG ends with its IEND chunk's CRC.
            Dim gStored() As Byte = CType(FormRun.Scalar("SELECT e.EmployeePhoto FROM Employee e JOIN Person p ON p.PersonID = e.PersonID WHERE p.FullName = N'" & sName & "'"), Byte())
            Assert.Equal(New Byte() {&HAE, &H42, &H60, &H82}, gStored.Skip(gStored.Length - 4).ToArray())
        End Sub

        ''' <summary>
        ''' An employee whose position ended in the past. In the Position form, Reset followed by
        ''' ticking and clearing Old must bring the Till date back to the last date given to 增員工.
        ''' </summary>
        <Fact>
        Public Sub Position_OldTickedAndClearedOnANewEntry_ReopensTheTill()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Nora ")
            clsEagle.增人物(0, 0, 0, sName, sName, "", sName, "", False, EagleClass.ePOP.NONE)
            clsEagle.增員工(clsEagle.piPersonID, FormRun.ORG, sName, #1/1/1990#, #1/1/2020#, #12/31/2078#, "", "", "", False, New Byte() {}, New Byte() {}, EagleClass.ePOP.NONE)
            Dim iEmployeeID As Integer = clsEagle.piEmployeeID
            clsEagle.增部門(Global.VBTests.BusinessSuite2.Db.Unique("Dept "), EagleClass.ePOP.NONE)
            clsEagle.增頭銜(Global.VBTests.BusinessSuite2.Db.Unique("Title "), EagleClass.ePOP.NONE)
            ' A position that ended before today.
            clsEagle.增職位(iEmployeeID, clsEagle.piDepartmentID, clsEagle.piTitleID, #1/1/2020#, #6/30/2021#, "", True, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)
            Dim frm As New frmPosition
            ' riEmployeeID and ryDateJoin are private fields set by reflection before Show.
            ' ryDateJoin matches the join date given to 增員工.
            FormRun.SetField(frm, "riEmployeeID", iEmployeeID)
            FormRun.SetField(frm, "ryDateJoin", #1/1/2020#)
            ' MessageAnswer Yes agrees to any question the form asks on Reset or on the check box.
            Using drv As New Global.VBTests.FirstRun.DialogDriver With {.MessageAnswer = DialogResult.Yes}
                frm.Show()
                Application.DoEvents()
                FormRun.Click(frm, "btnReset")
                ' The tick changes Till, and the clear that follows must restore it.
                FormRun.Find(Of CheckBox)(frm, "chkOldPosition").Checked = True
                FormRun.Find(Of CheckBox)(frm, "chkOldPosition").Checked = False
                Assert.Equal(#12/31/2078#, FormRun.Find(Of DateTimePicker)(frm, "dtePositionWETill").Value.Date)
                frm.Close()
            End Using
        End Sub

        ''' <summary>
        ''' A product's category is chosen while a search text hides every product. With the product
        ''' grid empty, the content grid must not show that product's content either.
        ''' </summary>
        <Fact>
        Public Sub ProductContentQuery_CategoryWithNoProductShown_ListsNoContent()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            clsEagle.增種類(Global.VBTests.BusinessSuite2.Db.Unique("Lamps "), EagleClass.ePOP.NONE)
            Dim iCategoryID As Integer = clsEagle.piCategoryID
            clsEagle.增項目(EagleClass.eUpdate.All, 0, iCategoryID, "", Global.VBTests.BusinessSuite2.Db.Unique("Lamp "), "P1", False, gItemPhoto:=New Byte() {}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增產品(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iProductID As Integer = clsEagle.piProductID
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", Global.VBTests.BusinessSuite2.Db.Unique("Bulb "), "M1", False, gItemPhoto:=New Byte() {}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增材料(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            ' The product gets a content of 2 of the material, so there is content that a listing
            ' could show.
            clsEagle.增產品成分(iProductID, clsEagle.piMaterialID, 2D, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)
            Using frm As Form = FormRun.Open("frmProductContentQuery")
                ' A search text no product matches, then the category: the product list is empty.
                FormRun.Find(Of TextBox)(frm, "txtSearchProductNameNo").Text = Global.VBTests.BusinessSuite2.Db.Unique("None ")
                ' The category is set after the search text, so it is combined with a search that
                ' no product matches.
                FormRun.Find(Of ComboBox)(frm, "fcbCategoryWithProduct").SelectedValue = iCategoryID
                Assert.Equal(0, FormRun.Find(Of DataGrid)(frm, "grdProduct").VisibleRowCount)
                Assert.Equal(0, FormRun.Find(Of DataGrid)(frm, "grdProductContent").VisibleRowCount)
                frm.Close()
            End Using
        End Sub

        ''' <summary>
        ''' A new currency is made the default while organization 61, which has no accounts, is
        ''' current. frmAccount must open with that currency selected.
        ''' </summary>
        <Fact>
        Public Sub Account_FirstOfAnOrganization_StartsInTheDefaultCurrency()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' An organization without accounts: the form opens on an empty list.
            mdiBusinessSuite2.ORGANIZATION_ID = 61
            clsEagle.新貨幣(0, "D", Global.VBTests.BusinessSuite2.Db.Unique("Dollar "), "Cent", EagleClass.ePOP.NONE)
            ' CURRENCY_ID is a shared setting, so the previous value is kept here and put back in
            ' Finally for the tests that run later.
            Dim iDefaultCurrencyID As Integer = mdiBusinessSuite2.CURRENCY_ID
            mdiBusinessSuite2.CURRENCY_ID = clsEagle.piCurrencyID
            Try
                Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As frmAccount = FormRun.Open(Of frmAccount)()
                    Assert.Equal(clsEagle.piCurrencyID, CInt(FormRun.Find(Of ComboBox)(frm, "fcbCurrencyName").SelectedValue))
                    frm.Close()
                End Using
            Finally
                mdiBusinessSuite2.CURRENCY_ID = iDefaultCurrencyID
            End Try
        End Sub

        ''' <summary>
        ''' An item that is not yet a material is picked by name, then a new name is typed over it.
        ''' Add must make a material for a new item under the new name and leave the picked item
        ''' without one.
        ''' </summary>
        <Fact>
        Public Sub Material_NameTypedAfterAPickedItem_AddsANewItem()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sNo As String = Global.VBTests.BusinessSuite2.Db.Unique("N"), sOld As String = Global.VBTests.BusinessSuite2.Db.Unique("Sigma "), sNew As String = Global.VBTests.BusinessSuite2.Db.Unique("Rho ")
            ' An item that is no material yet, so Add stays offered when it is picked.
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sOld, sNo, False, gItemPhoto:=New Byte() {}, ePopMessage:=EagleClass.ePOP.NONE)
            Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As frmBasicItem = FormRun.Open(Of frmBasicItem)()
                Dim dcbItemName As ComboBox = FormRun.Find(Of ComboBox)(frm, "dcbItemName")
                ' The number typed is the old item's number, so only the name differs from the
                ' picked item.
                FormRun.Find(Of ComboBox)(frm, "dcbItemNo").Text = sNo
                ' FindStringExact gives the index of the exact name, and setting SelectedIndex
                ' picks it as a user would.
                dcbItemName.SelectedIndex = dcbItemName.FindStringExact(sOld)
                dcbItemName.Text = sNew
                FormRun.Click(frm, "btnAdd")
                frm.Close()
            End Using
            For Each sName As String In {sOld, sNew}
                ' Expects 0 materials for sOld and 1 for sNew.
                Assert.Equal(If(sName = sNew, 1, 0), CInt(FormRun.Scalar("SELECT count(*) FROM Material m JOIN Item i ON i.ItemID = m.ItemID WHERE i.ItemName = N'" & sName & "'")))
            Next
        End Sub

        ''' <summary>
        ''' Two banks are made, and the first is picked, then the second. Correct must change the
        ''' phone of the second bank alone and keep its stored address format of 1.
        ''' </summary>
        <Fact>
        Public Sub BasicCompany_BankPickedAfterAnother_CorrectsThePickedBank()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sFirst As String = Global.VBTests.BusinessSuite2.Db.Unique("Kappa Bank "), sSecond As String = Global.VBTests.BusinessSuite2.Db.Unique("Lambda Bank ")
            For Each sName As String In {sFirst, sSecond}
                ' Each bank gets its own company and address, so piCommunicationID after this call
                ' is that bank's address record.
                clsEagle.增銀行(FormRun.NewCompany(clsEagle, sName), FormRun.ORG, "", False, EagleClass.ePOP.NONE)
                Assert.True(clsEagle.pbSuccess, "bank " & sName)
                ' AddressFormat is set to 1 directly in the database, so the final check can tell
                ' a kept format from one taken again from the country.
                FormRun.Scalar("UPDATE Communication SET AddressFormat = 1 WHERE CommunicationID = " & clsEagle.piCommunicationID)
            Next
            Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As New frmBasicCompany
                ' reCompanyType is set by reflection before Show, so the form opens on banks.
                FormRun.SetField(frm, "reCompanyType", frmBasicCompany.eCompanyType.Bank)
                frm.Show()
                Application.DoEvents()
                Dim dcbCompanyName As ComboBox = FormRun.Find(Of ComboBox)(frm, "dcbCompanyName")
                ' The first bank is picked, then the second; Correct changes the second's phone alone.
                For Each sName As String In {sFirst, sSecond}
                    dcbCompanyName.SelectedIndex = dcbCompanyName.FindStringExact(sName)
                Next
                FormRun.Find(Of TextBox)(frm, "txtPhoneNo").Text = "555 0100"
                FormRun.Click(frm, "btnCorrect")
                frm.Close()
            End Using
            ' Expects the phone only on the second bank and an empty string on the first.
            For Each sName As String In {sFirst, sSecond}
                Assert.Equal(If(sName = sSecond, "555 0100", ""), FormRun.Scalar("SELECT m.PhoneNo FROM Company c JOIN Communication m ON m.CommunicationID = c.CommunicationID WHERE c.CompanyName = N'" & sName & "'"))
            Next
            ' The picked bank's address format is kept, not taken from the country's.
            Assert.Equal(1, CInt(FormRun.Scalar("SELECT m.AddressFormat FROM Company c JOIN Communication m ON m.CommunicationID = c.CommunicationID WHERE c.CompanyName = N'" & sSecond & "'")))
        End Sub

        ''' <summary>
        ''' A material whose item is also a priced product in organization 27. Delete, confirmed
        ''' with OK, must offer to delete just the material and leave the product in place.
        ''' </summary>
        <Fact>
        Public Sub Material_DeleteWithAUsedProduct_OffersTheMaterialAlone()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' An organization of its own: the grid lists only this material.
            mdiBusinessSuite2.ORGANIZATION_ID = 27
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", Global.VBTests.BusinessSuite2.Db.Unique("Gasket "), "G1", False, gItemPhoto:=New Byte() {}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增材料(clsEagle.piItemID, 27, 0, "", False, EagleClass.ePOP.NONE)
            Dim iMaterialID As Integer = clsEagle.piMaterialID
            clsEagle.增產品(clsEagle.piItemID, 27, 0, "", False, EagleClass.ePOP.NONE)
            Dim iProductID As Integer = clsEagle.piProductID
            ' The product has a standard price, so it is used.
            clsEagle.增產品價格(0, iProductID, 0, 12D, 0D, 0D, 1D, 0D, 3, "", EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)
            Using drv As New Global.VBTests.FirstRun.DialogDriver With {.MessageAnswer = DialogResult.OK}, frm As frmMaterial = FormRun.Open(Of frmMaterial)()
                FormRun.Click(frm, "btnDelete")
                frm.Close()
                ' The first message recorded is the delete prompt, which must name the material
                ' alone.
                Assert.StartsWith("Delete Material: ", drv.Messages(0))
            End Using
            ' The material row must be gone, while the product row checked next remains.
            Assert.Equal(0, CInt(FormRun.Scalar("SELECT count(*) FROM Material WHERE MaterialID = " & iMaterialID)))
            Assert.Equal(1, CInt(FormRun.Scalar("SELECT count(*) FROM Product WHERE ProductID = " & iProductID)))
        End Sub

        ''' <summary>
        ''' A new employee is made the signed-in employee, and Load Image is cancelled. The form
        ''' must then close without showing any message.
        ''' </summary>
        <Fact>
        Public Sub Signature_LoadImageCancelled_ClosesWithoutAsking()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Signer ")
            clsEagle.增通訊("1 Harbour Road", "10000", 0, 0, 0, "", "", "", "", "", "", 0, EagleClass.ePOP.NONE)
            clsEagle.增人物(clsEagle.piCommunicationID, 0, 0, sName, sName, "", sName, "", False, EagleClass.ePOP.NONE)
            clsEagle.增員工(clsEagle.piPersonID, FormRun.ORG, sName, Today, Today, Today, "", "", "", False, New Byte() {}, New Byte() {}, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "employee")
            ' EMPLOYEE_ID is a shared setting; the old value is put back in Finally.
            Dim iOldEmployeeID As Integer = mdiBusinessSuite2.EMPLOYEE_ID
            mdiBusinessSuite2.EMPLOYEE_ID = clsEagle.piEmployeeID
            Try
                Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As frmSignature = FormRun.Open(Of frmSignature)()
                    ' The file dialog's form has no name; closing it cancels the dialog.
                    drv.Handlers("") = Sub(dlgForm) dlgForm.Close()
                    FormRun.Click(frm, "btnLoadImage")
                    frm.Close()
                    Assert.Empty(drv.Messages)
                End Using
            Finally
                mdiBusinessSuite2.EMPLOYEE_ID = iOldEmployeeID
            End Try
        End Sub

        ''' <summary>
        ''' With Show Image 1 cleared, Build must write Index.htm with no reference to
        ''' HomeImage1.jpg, even though that file exists.
        ''' </summary>
        <Fact>
        Public Sub SiteBuilder_BuildWithShowImageCleared_LeavesTheImageOut()
            FormRun.Eagle()
            Dim sOldDirectory As String = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            Dim sDir As String = mdiBusinessSuite2.DOCUMENT_DIRECTORY
            Try
                mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY = sDir
                ' The image file is placed under Web\Image in the test's temp directory, so only
                ' the check box can keep it out of the page.
                IO.Directory.CreateDirectory(IO.Path.Combine(sDir, "Web", "Image"))
                Using bmp As New Drawing.Bitmap(4, 4)
                    bmp.Save(IO.Path.Combine(sDir, "Web", "Image", "HomeImage1.jpg"), Drawing.Imaging.ImageFormat.Jpeg)
                End Using
                Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As frmSiteBuilder = FormRun.Open(Of frmSiteBuilder)()
                    ' The Home tab is selected before its check box is changed, as a user would
                    ' reach it.
                    FormRun.Find(Of TabControl)(frm, "tbcMain").SelectedTab = FormRun.Find(Of TabPage)(frm, "tabHome")
                    FormRun.Find(Of CheckBox)(frm, "chkShowHomeImage1").Checked = False
                    FormRun.Click(frm, "btnBuild")
                    frm.Close()
                End Using
                ' Index.htm is read from the Web folder under the directory set above.
                Assert.DoesNotContain("HomeImage1.jpg", IO.File.ReadAllText(IO.Path.Combine(sDir, "Web", "Index.htm")))
            Finally
                mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY = sOldDirectory
            End Try
        End Sub
    End Class
End Namespace
