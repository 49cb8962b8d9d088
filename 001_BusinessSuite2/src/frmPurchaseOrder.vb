' Defines the purchase-order window. The constructor builds its controls, and Dispose releases the
' designer's component container before the base form cleans up. The fields hold those controls,
' the helper objects made with each form instance, and the form-level IDs, quantities, amounts,
' flags and rows that its handlers work on. The Crystal Reports namespaces are imported so report
' types can be used by name.
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents control fields are set before any
    ''' handler or later code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, that is, on an explicit
        ' Dispose call. On finalization the container is skipped because it may already have been
        ' collected.
        If disposing Then
            ' components stays Nothing when the designer created nothing that needs it, so this
            ' check avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Base disposal runs on both paths and runs last, so the form's own resources are released
        ' after the container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls through Handles clauses, and assigning a
    ''' different control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents colMaterialID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colMaterialName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colMaterialNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colLeadTime As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dtePurchaseDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents numPurchaseQuantity As RalleTro.NumberBox
    Friend WithEvents colMaterialUnit As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents grdMaterialCost As BusinessSuite2.MaterialCostGrid
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents grdPurchaseOrder As BusinessSuite2.PurchaseOrderGrid
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlMaterialNameNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlGST As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlUnit As System.Windows.Forms.StatusBarPanel
    Friend WithEvents numPurchaseCost As RalleTro.NumberBox
    Friend WithEvents txtPurchaseRemark As System.Windows.Forms.TextBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents gbxPurchaseItem As System.Windows.Forms.GroupBox
    Friend WithEvents gbxPurchaseOrder As System.Windows.Forms.GroupBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents fcbBillOrganization As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbPurchaseNo As BusinessSuite2.FieldComboBox

#Region "Private variables"
    ''' <summary>
    ''' Each form instance creates its own helper objects here, so no instance state is shared
    ''' between two open forms.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    
    Private iShipOrgID As Integer
    Private iBillOrgID As Integer
    Private iInstCurrencyID As Integer
    Private iCostID As Integer
    Private iQuoteID As Integer
    Private iMaterialID As Integer
    Private iPurchaseID As Integer
    Private iLastSupplierID As Integer
    Private iPurchaseInstID As Integer
    Private iCountAdd As Integer
    Private yEffectiveDate As Date
    Private sMaterialNameNo As String
    Private sPurchaseNo As String
    Private sCurrencySymbol As String
    Private sPurchaseAttention As String
    Private sShipAttention As String
    Private sBillAttention As String
    ''' <summary>
    ''' In VB, one As clause types every name in the list, so both cQuoteTax and cQuoteGST are
    ''' Decimal.
    ''' </summary>
    Private cQuoteTax, cQuoteGST As Decimal
    Private dEnterPurchaseQuantity As Decimal
    Private dPurchaseQuantity As Decimal
    Private dReceiveQuantity As Decimal
    Private dMaterialMOQ As Decimal
    Private cMaterialTolerance As Decimal
    Private mPurchaseDiscountSum As Decimal
    Private mAmountChanged As Decimal
    ''' <summary>
    ''' Both flags on this line are Boolean, and like the flags below they start as False.
    ''' </summary>
    Private bAmountMoreThanDeposit, bPurchaseInstPrint As Boolean
    Private bCostInPurchase As Boolean
    Private bMouseUpMaterialCost As Boolean
    Private bMouseUpPurchaseOrder As Boolean

    Private iPrefixLen As Integer
    Private iDigitLen As Integer
    Private iPurchaseNoLen As Integer
    Private sFirstPurchaseNo As String

    Private bNotInitialize As Boolean
    Private bFieldSelect As Boolean
    Private bKeyUpEvent As Boolean
    Private bCellChange As Boolean
    Private bReset As Boolean
    Private bToTextSub As Boolean
    Private bInstructionChanged As Boolean
    Private bItemChanged As Boolean
    Private bReadInstruction As Boolean
    Private bTabSelect As Boolean
    Private bChangeDate As Boolean

    ''' <summary>
    ''' The DataSet and DataRow fields are Nothing until assigned, so code that reads them first
    ''' must check for Nothing.
    ''' </summary>
    Private dsPurchaseID As DataSet

    Private rwPurchaseOrder As DataRow
    Private rwPurchaseID As DataRow

    ''' <summary>
    ''' These results start at 0, which matches no button, until a MsgBox call stores its result.
    ''' </summary>
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult
    Private mbrYesNoCancel As MsgBoxResult

    Private ctlForm As Control
    Private ctlContainer As Control
    ''' <summary>
    ''' New creates a separate mdiBusinessSuite2 instance for each form rather than referring to one
    ''' that already exists.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2
#End Region

End Class
