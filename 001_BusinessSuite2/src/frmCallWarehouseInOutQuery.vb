' Shows warehouse in/out records for one material and organization within a date range, in a modal
' dialog. CallForm stores the range, sets the grid's filters and loads it before blocking in
' ShowDialog. The checkbox handler reloads the grid with either a wide range or the stored one.
Option Explicit On

Imports NebulaClassLibrary.clsListItemDuplicate
Imports NebulaClassLibrary.BusinessDate
Imports System.Diagnostics.Debug

Public Class frmCallWarehouseInOutQuery
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the range passed to CallForm, so unchecking chkShowAll can restore it.
    ''' </summary>
    Dim yWarehouseDateFrom As Date
    Dim yWarehouseDateTill As Date
    Private MDI As New BusinessSuite2.mdiBusinessSuite2

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub chkShowAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowAll.CheckedChanged
        With grdWarehouse
            If chkShowAll.Checked = True Then
                ' When checked, the range runs from 1 Jan 1920 to today, while the organization
                ' and material filters set in CallForm stay in place.
                .FindFromWarehouseDate = #1/1/1920#
                .FindTillWarehouseDate = Today()
            Else
                .FindFromWarehouseDate = yWarehouseDateFrom
                .FindTillWarehouseDate = yWarehouseDateTill
            End If
            .LoadWarehouse()
        End With
    End Sub

    Public Sub CallForm(ByVal iMaterialID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal yFromDate As Date, ByVal yTillDate As Date, _
                        ByVal sServerName As String, ByVal sDatabase As String, ByVal sUserID As String, ByVal sPassword As String)

        yWarehouseDateFrom = yFromDate
        yWarehouseDateTill = yTillDate

        '***LoadWarehouse with FOUR finding criterias
        With grdWarehouse
            .ShowColumn = BusinessSuite2.WarehouseGrid.eGridStyle.InOutRecord_Auto
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .FindByMaterialID = iMaterialID
            .FindFromWarehouseDate = yFromDate
            .FindTillWarehouseDate = yTillDate
            .ShowColumn = BusinessSuite2.WarehouseGrid.eGridStyle.InOutRecord_Auto
            ' The grid loads before ShowDialog, so the records are already shown when the dialog
            ' opens, and CallForm returns only once the dialog closes.
            .LoadWarehouse()
            .TransferToVariable()
        End With
        Me.ShowDialog()

    End Sub

End Class
