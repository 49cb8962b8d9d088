' Declares the controls and working state of a Windows Forms dialog. In it, each numbered record
' kind (offer, purchase, delivery, invoice, sale, employee) gets a prefix text box and a
' NumberBox, and text boxes hold a currency and a unit. Parallel field groups keep a first-number
' string, a prefix length and a digit length per kind. Other fields hold a country ID, an
' organization number, flags and a stream with a binary formatter.
Imports NebulaClassLibrary
Imports Microsoft.Win32
Imports System.IO
Imports RalleTro
Imports System.Runtime.Serialization.Formatters.Binary
Partial Public Class frmInitialize
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers in this partial class attach to these controls through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents lblDeliveryOrderNo As System.Windows.Forms.Label
    Friend WithEvents lblOfferNo As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents numDigitOfferNo As RalleTro.NumberBox
    Friend WithEvents txtPrefixOfferNo As System.Windows.Forms.TextBox
    Friend WithEvents lblPurchaseOrderNo As System.Windows.Forms.Label
    Friend WithEvents numDigitPurchaseNo As RalleTro.NumberBox
    Friend WithEvents txtPrefixPurchaseNo As System.Windows.Forms.TextBox
    Friend WithEvents txtPrefixDeliveryNo As System.Windows.Forms.TextBox
    Friend WithEvents numDigitDeliveryNo As RalleTro.NumberBox
    Friend WithEvents numDigitInvoiceNo As RalleTro.NumberBox
    Friend WithEvents txtPrefixInvoiceNo As System.Windows.Forms.TextBox
    Friend WithEvents lblInvoiceNo As System.Windows.Forms.Label
    Friend WithEvents numDigitSaleNo As RalleTro.NumberBox
    Friend WithEvents txtPrefixSaleNo As System.Windows.Forms.TextBox
    Friend WithEvents txtPrefixEmployeeNo As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployeeNo As System.Windows.Forms.Label
    Friend WithEvents numDigitEmployeeNo As RalleTro.NumberBox
    Friend WithEvents txtSymbol As System.Windows.Forms.TextBox
    Friend WithEvents txtCurrencyName As System.Windows.Forms.TextBox
    Friend WithEvents txtUnitSign As System.Windows.Forms.TextBox
    Friend WithEvents txtUnitName As System.Windows.Forms.TextBox

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' The first-number, prefix-length and digit-length groups run in parallel, with one field of
    ''' each for every record kind, matched by name.
    ''' </summary>
    Private sFirstEmployeeNo, sFirstItemCode As String
    Private sFirstOfferNo, sFirstPurchaseNo, sFirstDeliveryNo, sFirstInvoiceNo As String
    Private sFirstSaleNo, sFirstReceiptNo, sFirstPaymentVoucherNo As String
    Private sFirstDiscrepancyNo As String
    Private sFirstDebitNo As String
    Private sFirstReturnNo, sFirstDisposeNo As String
    Private iPrefixEmployeeNoLen, iPrefixItemCodeLen As Integer
    Private iPrefixOfferNoLen, iPrefixPurchaseNoLen, iPrefixDeliveryNoLen, iPrefixInvoiceNoLen As Integer
    Private iPrefixSaleNoLen, iPrefixReceiptNoLen As Integer
    Private iPrefixPaymentVoucherNoLen As Integer
    Private iPrefixDiscrepancyNoLen As Integer
    Private iPrefixDebitNoLen As Integer
    Private iPrefixReturnNoLen, iPrefixDisposeNoLen As Integer
    Private iDigitEmployeeNoLen, iDigitItemCodeLen As Integer
    Private iDigitOfferNoLen, iDigitPurchaseNoLen, iDigitDeliveryNoLen, iDigitInvoiceNoLen As Integer
    Private iDigitSaleNoLen, iDigitReceiptNoLen As Integer
    Private iDigitPaymentVoucherNoLen As Integer
    Private iDigitDiscrepancyNoLen As Integer
    Private iDigitDebitNoLen As Integer
    Private iDigitReturnNoLen, iDigitDisposeNoLen As Integer
    Private iLocalCountryID As Integer
    ''' <summary>
    ''' fs starts as Nothing and is paired with fmtBinary, which reads or writes objects only
    ''' through a stream.
    ''' </summary>
    Private fs As FileStream
    Private fmtBinary As New BinaryFormatter
    Private sOrganizationNo As String

    ''' <summary>
    ''' Until assigned, these flags are False, the Integer fields above are 0 and the Strings are
    ''' Nothing.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bDataChanged As Boolean
    Private mbrYesNo As MsgBoxResult

    Private ctlForm As Control
    Private ctlContainer As Control
    ''' <summary>
    ''' Each form builds its own new mdiBusinessSuite2 here rather than holding an existing one.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer added none, so it is checked first, and
        ' disposing is False on the finalizer path.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own resources are released.
        MyBase.Dispose(disposing)
    End Sub
End Class
