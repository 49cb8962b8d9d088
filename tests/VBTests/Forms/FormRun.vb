Imports System.Data.SqlClient
Imports System.IO
Imports BusinessSuite2

Namespace Forms

    ''' <summary>
    ''' Points the program's settings at the test database (Global.VBTests.BusinessSuite2.Db: the shipped
    ''' schema on the SQL Server stand-in) as the login would, opens a form as the menu does, and finds
    ''' its controls by name. Masters and discrepancy lines are made through EagleClass as the editors
    ''' and frmReceivingDiscrepancy make them.
    ''' </summary>
    Friend Module FormRun
        Friend Const ORG As Integer = 1

        Friend Function Eagle() As EagleClass
            Dim clsEagle As EagleClass = Global.VBTests.BusinessSuite2.Db.NewEagle()
            ' The same server the test database is on (Db: EAGLE2_CONNECTION, else <computer>\NEBULA08).
            Dim sConnection As String = Environment.GetEnvironmentVariable("EAGLE2_CONNECTION")
            mdiBusinessSuite2.SERVER_NAME = If(sConnection Is Nothing, Environment.MachineName & "\NEBULA08", New SqlConnectionStringBuilder(sConnection).DataSource)
            mdiBusinessSuite2.DATABASE = Global.VBTests.BusinessSuite2.Db.DATABASE
            mdiBusinessSuite2.USER_ID = "sa"
            mdiBusinessSuite2.PASSWORD = mdiBusinessSuite2.SA_PASSWORD
            mdiBusinessSuite2.LOCAL_ADMIN = False
            mdiBusinessSuite2.ORGANIZATION_ID = ORG
            mdiBusinessSuite2.DATA_PERIOD = "This Year"
            mdiBusinessSuite2.TRANSLATE_DATASET = clsEagle.選翻譯(ORG)
            Dim sDir As String = Path.Combine(Path.GetTempPath(), "bs2forms") & Path.DirectorySeparatorChar
            Directory.CreateDirectory(sDir)
            mdiBusinessSuite2.DOCUMENT_DIRECTORY = sDir
            mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY = sDir
            mdiBusinessSuite2.PARAMETER_PATH = sDir & "Parameter.bin"
            Return clsEagle
        End Function

        Friend Function Open(Of T As {Form, New})() As T
            Dim frm As New T
            frm.Show()
            Application.DoEvents()
            Return frm
        End Function

        ''' <summary>Opens the form named BusinessSuite2.&lt;sForm&gt;, as Open does.</summary>
        Friend Function Open(ByVal sForm As String) As Form
            Dim frm As Form = CType(Activator.CreateInstance(GetType(mdiBusinessSuite2).Assembly.GetType("BusinessSuite2." & sForm)), Form)
            frm.Show()
            Application.DoEvents()
            Return frm
        End Function

        Friend Function Find(Of T As Control)(ByVal frm As Form, ByVal sName As String) As T
            Return CType(frm.Controls.Find(sName, True)(0), T)
        End Function

        Friend Sub SetField(ByVal frm As Form, ByVal sName As String, ByVal oValue As Object)
            frm.GetType().GetField(sName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(frm, oValue)
        End Sub

        Friend Function GetField(ByVal frm As Form, ByVal sName As String) As Object
            Return frm.GetType().GetField(sName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm)
        End Function

        Friend Sub Click(ByVal frm As Form, ByVal sButton As String)
            Find(Of Button)(frm, sButton).PerformClick()
            Application.DoEvents()
        End Sub

        Friend Function Scalar(ByVal sSQL As String) As Object
            Using cn As New SqlConnection("Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase=" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; Pooling=false")
                cn.Open()
                Return New SqlCommand(sSQL, cn).ExecuteScalar()
            End Using
        End Function

        ''' <summary>A company (with its address) of the given name; returns its CompanyID.</summary>
        Friend Function NewCompany(ByVal clsEagle As EagleClass, ByVal sName As String) As Integer
            clsEagle.增通訊("1 Harbour Road", "10000", 0, 0, 0, "", "", "", "", "", "1 Harbour Road" & vbCrLf & "10000", 0, EagleClass.ePOP.NONE)
            clsEagle.增公司(clsEagle.piCommunicationID, 0, "", sName, "", "", "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "company " & sName)
            Return clsEagle.piCompanyID
        End Function

        Friend Function NewSupplier(ByVal clsEagle As EagleClass, ByVal sName As String) As Integer
            clsEagle.增供應商(NewCompany(clsEagle, sName), 0, ORG, 0, "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "supplier " & sName)
            Return clsEagle.piSupplierID
        End Function

        ''' <summary>
        ''' A recorded discrepancy line of the supplier (quantity: excess &gt; 0, shortage &lt; 0) on a
        ''' purchase line of its own, marked for one action; returns its ReceiveID.
        ''' </summary>
        Friend Function NewDiscrepancy(ByVal clsEagle As EagleClass, ByVal iSupplierID As Integer, ByVal dQuantity As Decimal,
                                       ByVal bToReturn As Boolean, ByVal bToDispose As Boolean, ByVal bToDebit As Boolean, ByVal bToReplace As Boolean) As Integer
            ' The purchase order the goods came on (its organization pays the bill).
            Dim iPurchaseInstID As Integer = CInt(Scalar("SELECT ISNULL(max(PurchaseInstID), 0) + 1 FROM PurchaseOrderInstruction"))
            Scalar("INSERT INTO PurchaseOrderInstruction (PurchaseInstID, SupplierID, OrganizationID, BillOrgID, ShipOrgID, PurchaseNo, PurchaseDate) VALUES (" &
                   iPurchaseInstID & ", " & iSupplierID & ", " & ORG & ", " & ORG & ", " & ORG & ", N'PO" & iPurchaseInstID & "', '" & Date.Today.ToString("yyyy-MM-dd") & "')")
            Dim iPurchaseID As Integer = CInt(Scalar("SELECT ISNULL(max(PurchaseID), 0) + 1 FROM PurchaseOrder"))
            Scalar("INSERT INTO PurchaseOrder (PurchaseID, PurchaseInstID, CostID) VALUES (" & iPurchaseID & ", " & iPurchaseInstID & ", 0)")
            clsEagle.新接收差異指示(iSupplierID, 0, 0, ORG, Global.VBTests.BusinessSuite2.Db.Unique("D"), Date.Today, "", "", "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "discrepancy")
            clsEagle.增接收差異(clsEagle.piDiscrepancyInstID, 0, iPurchaseID, dQuantity, "", False, bToReturn, bToDispose, bToDebit, bToReplace, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "discrepancy line")
            Return clsEagle.piReceiveID
        End Function
    End Module
End Namespace
