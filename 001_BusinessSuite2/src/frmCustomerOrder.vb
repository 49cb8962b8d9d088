' Declares a customer order form together with its designer-built controls and the private state
' its code shares. Constructing the form creates the helper objects in the field initializers and
' then builds the controls through InitializeComponent. Dispose releases the designer component
' container before handing off to the base form's disposal. The private fields hold identifiers,
' text, decimal amounts and boolean flags, so any member of this class can read or change them
' between event handlers.
Imports NebulaClassLibrary
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel

Partial Public Class frmCustomerOrder : Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Calls the base Form constructor first, so the window object exists before
    ''' InitializeComponent adds controls to it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

	'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call, so the managed component container
        ' is released on that path and never from a finalizer.
        If disposing Then
            ' components stays Nothing when no designer component needed the container, and this
            ' check avoids a NullReferenceException in that case.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths, so the base form always frees its own handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

	'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	''' <summary>
	''' WithEvents lets handler methods bind to these controls' events through Handles clauses, and
	''' each field is Nothing until InitializeComponent assigns it.
	''' </summary>
	Friend WithEvents numOrderQuantity As RalleTro.NumberBox
	Friend WithEvents lblOrderQuantity As System.Windows.Forms.Label
	Friend WithEvents lblOrderNo As System.Windows.Forms.Label
	Friend WithEvents btnCorrect As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents dteOrderDate As System.Windows.Forms.DateTimePicker
	Friend WithEvents lblOrderDate As System.Windows.Forms.Label
	Friend WithEvents btnExit As System.Windows.Forms.Button
	Friend WithEvents dgsProduct As System.Windows.Forms.DataGridTableStyle
	Friend WithEvents colProductID As System.Windows.Forms.DataGridTextBoxColumn
	Friend WithEvents colProductName As System.Windows.Forms.DataGridTextBoxColumn
	Friend WithEvents colProductNo As System.Windows.Forms.DataGridTextBoxColumn
	Friend WithEvents colProduceTime As System.Windows.Forms.DataGridTextBoxColumn
	Friend WithEvents colCategoryID As System.Windows.Forms.DataGridTextBoxColumn
	Friend WithEvents colCustomerID As System.Windows.Forms.DataGridTextBoxColumn
	Friend WithEvents colProductUnit As System.Windows.Forms.DataGridTextBoxColumn
	Friend WithEvents btnAdd As System.Windows.Forms.Button
	''' <summary>
	''' These two grids use their own grid classes rather than a stock DataGrid.
	''' </summary>
	Friend WithEvents grdCustomerOrder As CustomerOrderGrid
    Friend WithEvents grdProductPrice As ProductPriceGrid
    Friend WithEvents btnNext As System.Windows.Forms.Button
	''' <summary>
	''' The status bar panels are separate fields so that code can set each panel's text on its own.
	''' </summary>
	Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlProductNameNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlGST As System.Windows.Forms.StatusBarPanel
	Friend WithEvents pnlUnit As System.Windows.Forms.StatusBarPanel
	Friend WithEvents gbxCustomerOrder As System.Windows.Forms.GroupBox
	Friend WithEvents gbxOrderItem As System.Windows.Forms.GroupBox
	Friend WithEvents btnUpdate As System.Windows.Forms.Button
	Friend WithEvents btnNew As System.Windows.Forms.Button
	Friend WithEvents btnRemove As System.Windows.Forms.Button
	Friend WithEvents txtOrderRemark As System.Windows.Forms.TextBox
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel

#End Region

    ''' <summary>
    ''' VB runs these initializers after MyBase.New and before InitializeComponent, so every form
    ''' instance gets its own new helper objects.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    Private clsMDI As New clsMDIClass
	''' <summary>
	''' Until code assigns them, these fields keep their defaults: 0 for Integer and Decimal,
	''' Nothing for String and False for Boolean.
	''' </summary>
	Private iSecondAdd As Integer
	Private iInstCurrencyID As Integer
	Private iPriceID As Integer
	Private iOfferID As Integer
	Private iProductID As Integer
	Private iOrderID As Integer
	Private iLastCustomerID As Integer
	Private iOrderInstID As Integer
	Private sProductNameNo As String
	Private sOrderNo As String
    Private sCurrencySymbol As String
	Private sOrderAttention As String
	Private sDeliveryAttention As String
    Private sInvoiceAttention As String
	Private cOfferTax As Decimal
    Private cOfferGST As Decimal
    Private cOrderDiscount As Decimal
	Private mOrderSurcharge As Decimal
    Private mPaymentFee As Decimal
    Private cPaymentCharge As Decimal
    Private mShipFee As Decimal
    Private cShipCharge As Decimal
    Private dProductMOQ As Decimal
    Private cProductTolerance As Decimal
	Private dEnterOrderQuantity As Decimal
    Private dOrderQuantity As Decimal
	Private dDeliveryQuantity As Decimal
	Private mOrderDiscountSum As Decimal
	Private mAmountChanged As Decimal
	Private bAmountMoreThanDeposit As Boolean
	Private bPriceInOrder As Boolean
	Private bOrderInstPrint As Boolean
	Private bLockPayment As Boolean
	Private bLockShip As Boolean
	Private bInstructionChanged As Boolean
    Private bItemChanged As Boolean
	Private bReadInstruction As Boolean
	Private bTabSelect As Boolean
	Private bChangeDate As Boolean
	Private bOrderDiscountEnabled As Boolean
	Private bOrderPriceReadOnly As Boolean
    Private bOrderFeeReadOnly As Boolean
    Private bOrderChargeEnabled As Boolean
    Private bMouseUpProductPrice As Boolean
    Private bMouseUpCustomerOrder As Boolean
    Private iPrefixLen As Integer
    Private iDigitLen As Integer
    Private iOrderNoLen As Integer
    Private bNotInitialize As Boolean
    Private bFieldSelect As Boolean
    Private bKeyUpEvent As Boolean
    Private bCellChange As Boolean
    Private bReset As Boolean
    Private bToTextSub As Boolean
    ''' <summary>
    ''' The DataSet and DataRow fields stay Nothing until assigned, so reading them before then
    ''' raises a NullReferenceException.
    ''' </summary>
    Private dsOrderID As DataSet
	Private rwCustomerOrder As DataRow
	Private rwOrderID As DataRow
	''' <summary>
	''' These hold MsgBox results, so a user's answer can be read after the dialog that produced it
	''' has closed.
	''' </summary>
	Private mbrOkCancel As MsgBoxResult
	Private mbrYesNo As MsgBoxResult
	Private mbrYesNoCancel As MsgBoxResult
    ''' <summary>
    ''' These control references start as Nothing.
    ''' </summary>
    Private ctlForm As System.Windows.Forms.Control
    Private ctlContainer As System.Windows.Forms.Control
    ''' <summary>
    ''' Creates a new mdiBusinessSuite2 for each form instance, rather than pointing at any existing
    ''' one.
    ''' </summary>
    Private MDI As mdiBusinessSuite2 = New mdiBusinessSuite2

End Class
