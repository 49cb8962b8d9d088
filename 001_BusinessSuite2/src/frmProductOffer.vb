' Holds the state and designer-declared controls of a Windows Forms form for building product
' offers, plus its constructor and disposal. The private fields keep the offer's identifiers, fee
' and charge amounts, an exchange rate, offer-number length settings and flags tracking editing
' state, all shared by every method of the partial class. Construction calls InitializeComponent
' to build the controls, and Dispose releases the designer's components container before handing
' off to the base form.
Option Strict Off
Option Explicit On

Imports BusinessSuite2.clsMDIClass

Partial Public Class frmProductOffer
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These helper instances are created with each form instance, before the constructor body
    ''' runs.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    Private iCurrencyID As Integer
    Private iProductID, iPriceID As Integer
    Private iFrOfferID, iFrCustomerID As Integer
    Private iLastOfferID As Integer
    Private iCountAdd As Integer

    ''' <summary>
    ''' Starts at a fixed far-future literal, so it holds a usable value before any code assigns it.
    ''' </summary>
    Private yOfferWETill As Date = #12/31/2078#

    Private sCurrencySymbol As String
    Private sOfferNo, sOfferAttention As String
    ''' <summary>
    ''' Fees and charges use Decimal, which avoids binary floating-point rounding in money
    ''' arithmetic.
    ''' </summary>
    Private mPaymentFee, cPaymentCharge As Decimal
    Private mShipFee, cShipCharge As Decimal
    Private mProductFee, cProductCharge As Decimal
    Private cOfferTax, cOfferGST As Decimal
    Private mExchangeRate As Decimal ' Exchange Rate
    Private bProductInOffer, bIntangibleProduct, bOfferValidChanged As Boolean

    Private iPrefixLen, iDigitLen, iOfferNoLen As Integer
    Private sFirstOfferNo As String

    Private dsUnitPrice As DataSet
    Private rwProductPrice, rwUnitPrice As DataRow
    Private bNotInitialize As Boolean
    Private bFieldSelect, bKeyUpEvent, bCellChange, bReset, bToTextSub As Boolean
    Private bInstructionChanged, bItemChanged, bReadInstruction As Boolean
    ''' <summary>
    ''' These hold the button a user picked in a message box, so later code can branch on that
    ''' answer.
    ''' </summary>
    Private mbrOkCancel, mbrYesNo, mbrYesNoCancel As MsgBoxResult



Private ctlForm As Control
    Private ctlContainer As Control
    ''' <summary>
    ''' A class-level Dim is Private by default, and each form gets its own new instance.
    ''' </summary>
    Dim MDI As New mdiBusinessSuite2

#Region " Windows Form Designer generated code "
    Public Sub New()
        ' The base Form must be constructed before InitializeComponent adds controls to it.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components can be Nothing when the designer created nothing that needs it, so it is
            ' checked before disposal.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whether or not disposing is True, so the base form always finishes its cleanup.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the partial class attach to these controls through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents numPrice As RalleTro.NumberBox
    Friend WithEvents lblOfferNo As System.Windows.Forms.Label
    Friend WithEvents lblOfferDate As System.Windows.Forms.Label
    Friend WithEvents dteOfferDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents grdProductPrice As BusinessSuite2.ProductPriceGrid
    Friend WithEvents numMOQ As RalleTro.NumberBox
    Friend WithEvents grdProduct As BusinessSuite2.ProductGrid
    Friend WithEvents chkStandardPrice As System.Windows.Forms.CheckBox
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlProductNameNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlUnit As System.Windows.Forms.StatusBarPanel
    Friend WithEvents fcbPaymentMode As BusinessSuite2.FieldComboBox
    Friend WithEvents pnlPriceRange As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents fcbShipMethod As BusinessSuite2.FieldComboBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblValidDay As System.Windows.Forms.Label
    Friend WithEvents gbxUnitPrice As System.Windows.Forms.GroupBox
    Friend WithEvents gbxOffer As System.Windows.Forms.GroupBox
    Friend WithEvents lblOfferAttention As System.Windows.Forms.Label
    Friend WithEvents fcbOfferNo As BusinessSuite2.FieldComboBox
    Friend WithEvents txtOfferRemark As System.Windows.Forms.TextBox
    Friend WithEvents lblPaymentMode As System.Windows.Forms.Label
    Friend WithEvents lblOfferRemark As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryVia As System.Windows.Forms.Label
    Friend WithEvents numProductFee As RalleTro.NumberBox
#End Region

End Class
