Imports BusinessSuite2

Namespace Jobs

    ''' <summary>
    ''' Company/Supplier/Customer/Bank ▸ In Charge (frmIncharge): the person in charge is corrected to
    ''' another department with the calls the form makes.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class MasterQueryInchargeTests

        <Fact>
        Public Sub InCharge_CorrectedToAnotherDepartment()
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("I")
            Dim iCompanyID As Integer = Global.VBTests.Forms.FormRun.NewCompany(clsEagle, sName)
            clsEagle.增人物(0, 0, 0, sName, sName, "", sName, "", False, EagleClass.ePOP.NONE)
            Dim iPersonID As Integer = clsEagle.piPersonID
            clsEagle.增部門(sName, EagleClass.ePOP.NONE)
            Dim iDepartmentID As Integer = clsEagle.piDepartmentID
            clsEagle.增負責(iPersonID, iCompanyID, 0, 0, "", EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)

            ' A refusal shows a message box whatever the pop option: the driver answers it.
            Using drv As New Global.VBTests.FirstRun.DialogDriver
                clsEagle.改負責(clsEagle.piInchargeID, iPersonID, iCompanyID, iDepartmentID, 0, "buyer", EagleClass.ePOP.NONE)
                Assert.True(clsEagle.pbSuccess, String.Join(" | ", drv.Messages))
            End Using
            Assert.Equal(iDepartmentID, CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT DepartmentID FROM Incharge WHERE PersonID = " & iPersonID & " AND CompanyID = " & iCompanyID)))
        End Sub
    End Class
End Namespace
