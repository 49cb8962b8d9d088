Imports BusinessSuite2

Namespace Forms

    ''' <summary>
    ''' Query ▸ Receiving Discrepancy: a field chosen with no supplier lists the discrepancies of that
    ''' field's suppliers only, as the other document queries narrow by field.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class DiscrepancyQueryFieldTests

        ''' <summary>
        ''' Two suppliers each get a discrepancy, one supplier in a new field and one in no field.
        ''' Choosing the field with no supplier picked must leave only the first supplier's row.
        ''' </summary>
        <Fact>
        Public Sub Field_NarrowsTheDiscrepanciesToItsSuppliers()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            clsEagle.增領域(Global.VBTests.BusinessSuite2.Db.Unique("Field "), EagleClass.ePOP.NONE)
            Dim iFieldID As Integer = clsEagle.piFieldID
            clsEagle.增通訊("1 Harbour Road", "10000", 0, 0, 0, "", "", "", "", "", "1 Harbour Road", 0, EagleClass.ePOP.NONE)
            ' The company is made with iFieldID; FormRun.NewCompany passes 0 in that place, which
            ' is how the second supplier ends up in no field.
            clsEagle.增公司(clsEagle.piCommunicationID, iFieldID, "", Global.VBTests.BusinessSuite2.Db.Unique("Supplier "), "", "", "", False, EagleClass.ePOP.NONE)
            clsEagle.增供應商(clsEagle.piCompanyID, 0, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iSupplierID As Integer = clsEagle.piSupplierID
            ' An excess of 2 marked for return.
            FormRun.NewDiscrepancy(clsEagle, iSupplierID, 2D, True, False, False, False)
            ' A discrepancy of a supplier of no field.
            FormRun.NewDiscrepancy(clsEagle, FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier ")), 1D, True, False, False, False)

            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Using frm As frmReceivingDiscrepancyQuery = FormRun.Open(Of frmReceivingDiscrepancyQuery)()
                    FormRun.Find(Of ComboBox)(frm, "fcbFieldWithSupplier").SelectedValue = iFieldID
                    Application.DoEvents()
                    Dim grdReceiveDiscrepancy As ReceiveDiscrepancyGrid = FormRun.Find(Of ReceiveDiscrepancyGrid)(frm, "grdReceiveDiscrepancy")
                    Assert.Equal(1, grdReceiveDiscrepancy.VisibleRowCount)
                    ' The supplier is read from the grid's own property after TransferToVariable,
                    ' so the check is on the listed row's supplier rather than on any combo box.
                    grdReceiveDiscrepancy.TransferToVariable()
                    Assert.Equal(iSupplierID, grdReceiveDiscrepancy.piSupplierID)
                    frm.Close()
                End Using
                Assert.Empty(driver.Messages)
            End Using
        End Sub
    End Class
End Namespace
