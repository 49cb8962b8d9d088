Imports System.Reflection
Imports BusinessSuite2
Imports VBTests.Forms

Namespace Grids

    ''' <summary>
    ''' A grid reloaded in place (its DataSet cleared and filled again) or refiltered from no match
    ''' back to rows still follows a click on another row: Mono's grid raised its position change on
    ''' the rows it had not rebuilt yet and then ignored every click, or ended the program.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class GridReloadTests

        ''' <summary>A click on a row of the grid as Mono's DataGrid takes it: mouse down and up in a shown cell.</summary>
        Private Shared Sub ClickRow(ByVal grd As DataGrid, ByVal iRow As Integer)
            Dim iColumn As Integer = 0
            While grd.TableStyles(0).GridColumnStyles(iColumn).Width = 0
                iColumn += 1
            End While
            Dim rctCell As Rectangle = grd.GetCellBounds(iRow, iColumn)
            Dim e As New MouseEventArgs(MouseButtons.Left, 1, rctCell.X + rctCell.Width \ 2, rctCell.Y + rctCell.Height \ 2, 0)
            For Each sEvent As String In {"OnMouseDown", "OnMouseUp"}
                Try
                    GetType(Control).GetMethod(sEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grd, {e})
                Catch ex As TargetInvocationException
                    Throw ex.InnerException
                End Try
            Next
            Application.DoEvents()
        End Sub

        <Fact>
        Public Sub ShipEditor_AfterCorrect_FollowsAClickOnTheSecondRow()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            For Each sMethod As String In {"Courier", "Freight"}
                clsEagle.增運送(Global.VBTests.BusinessSuite2.Db.Unique(sMethod & " "), 5D, 0D, "", EagleClass.ePOP.NONE)
                Assert.True(clsEagle.pbSuccess, sMethod)
            Next

            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Using frm As frmShip = FormRun.Open(Of frmShip)()
                    Dim grdShip As ShipGrid = FormRun.Find(Of ShipGrid)(frm, "grdShip")
                    ' Correct saves the first row unchanged and loads the grid again.
                    FormRun.Click(frm, "btnCorrect")
                    ClickRow(grdShip, 1)
                    Assert.Equal(1, grdShip.CurrentRowIndex)
                    Assert.Equal(CStr(CType(grdShip.DataSource, DataView)(1)("ShipMethod")), FormRun.Find(Of TextBox)(frm, "txtShipMethod").Text)
                    frm.Close()
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub CompanyQuery_AfterASearchThatMatchedNothing_FollowsAClickOnTheSecondRow()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Refilter ")
            FormRun.NewCompany(clsEagle, sName & " A")
            FormRun.NewCompany(clsEagle, sName & " B")

            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Using frm As frmCompanyQuery = FormRun.Open(Of frmCompanyQuery)()
                    Dim grdCompany As CompanyGrid = FormRun.Find(Of CompanyGrid)(frm, "grdCompany")
                    Dim txtSearch As TextBox = FormRun.Find(Of TextBox)(frm, "txtSearchCompanyNameBranch")
                    txtSearch.Text = sName & " Z"
                    Assert.Equal(0, grdCompany.VisibleRowCount)
                    txtSearch.Text = sName
                    Application.DoEvents()
                    Assert.Equal(2, grdCompany.VisibleRowCount)
                    ClickRow(grdCompany, 1)
                    Assert.Equal(1, grdCompany.CurrentRowIndex)
                    Assert.Contains(sName & " B", grdCompany.CaptionText)
                    frm.Close()
                End Using
            End Using
        End Sub

        ''' <summary>Query ▸ Supplier Query re-applies its view on every cell change; a view that leaves the filter as it is leaves the grid on its row.</summary>
        <Fact>
        Public Sub SupplierQuery_FollowsAClickOnTheSecondRowAndTheDownKey()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Query ")
            For Each sSupplier As String In {" A", " B", " C"}
                FormRun.NewSupplier(clsEagle, sName & sSupplier)
            Next

            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Using frm As frmSupplierQuery = FormRun.Open(Of frmSupplierQuery)()
                    Dim grdSupplier As SupplierGrid = FormRun.Find(Of SupplierGrid)(frm, "grdSupplier")
                    FormRun.Find(Of TextBox)(frm, "txtSearchSupplierNameBranch").Text = sName
                    Application.DoEvents()
                    ClickRow(grdSupplier, 1)
                    Assert.Equal(1, grdSupplier.CurrentRowIndex)
                    Assert.Contains(sName & " B", grdSupplier.CaptionText)
                    GetType(Control).GetMethod("ProcessDialogKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grdSupplier, {Keys.Down})
                    Application.DoEvents()
                    Assert.Equal(2, grdSupplier.CurrentRowIndex)
                    frm.Close()
                End Using
            End Using
        End Sub
    End Class
End Namespace
