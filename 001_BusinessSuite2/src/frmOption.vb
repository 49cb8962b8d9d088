' Declares the options form's designer controls, the helper objects it creates, and the text and
' flag fields that hold its working state. The constructor builds the designer layout before
' anything else uses the controls. Dispose releases the designer's component container first and
' then lets the base form release its own resources.
Imports BusinessSuite2.EagleClass
Imports BusinessSuite2.clsNebulaClass
Imports BusinessSuite2.clsMDIClass
Imports BusinessSuite2.clsNumber
Imports NebulaClassLibrary

Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any handler that names one in a Handles clause follows
    ''' whatever control is assigned to the field, and stops receiving events when the field is
    ''' reassigned.
    ''' </summary>
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkLockPrice As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockGST As System.Windows.Forms.CheckBox
    Friend WithEvents lblMaterialQuantityDecimal As System.Windows.Forms.Label
    Friend WithEvents lblProductQuantityDecimal As System.Windows.Forms.Label
    Friend WithEvents chkLockCharge As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockFee As System.Windows.Forms.CheckBox
    Friend WithEvents gbxDecimalPlaces As System.Windows.Forms.GroupBox
    Friend WithEvents gbxAmountInSentence As System.Windows.Forms.GroupBox
    Friend WithEvents txtJoin As System.Windows.Forms.TextBox
    Friend WithEvents lblJoin As System.Windows.Forms.Label
    Friend WithEvents lblAmountExample As System.Windows.Forms.Label
    Friend WithEvents gbxCurrencyName As System.Windows.Forms.GroupBox
    Friend WithEvents gbxSmallerUnitName As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnding As System.Windows.Forms.Label
    Friend WithEvents txtEnding As System.Windows.Forms.TextBox
    Friend WithEvents numAmountExample As RalleTro.NumberBox
    Friend WithEvents pcbPeriod As RalleTro.PeriodComboBox
    Friend WithEvents chkLockTax As System.Windows.Forms.CheckBox
    Friend WithEvents numFee As RalleTro.NumberBox
    Friend WithEvents infStandardCurrency As System.Windows.Forms.Label
    Friend WithEvents lblApply As System.Windows.Forms.Label
    Friend WithEvents lblPercentStep As System.Windows.Forms.Label

    ''' <summary>
    ''' These helpers are created by field initializers, which run before the constructor body and
    ''' therefore before InitializeComponent.
    ''' </summary>
    Private clsEagle As EagleClass = New EagleClass
    Private clsNebula As NebulaClass = New NebulaClass
    Private clsMDI As New clsMDIClass
    Private objFont As Font


    ''' <summary>
    ''' These references start as Nothing; no code in this class assigns them.
    ''' </summary>
    Private gbxGroupBox As GroupBox
    Private chkCheckBox As CheckBox
    Private radRadioButton As RadioButton
    Private dfbDateFormatComboBox As RalleTro.DateFormatComboBox
    Private rfbReportDateFormatComboBox As RalleTro.ReportDateFormatComboBox
    Private afbAddressFormatComboBox As RalleTro.AddressFormatComboBox

    Private sPrefixCurrency As String
    Private sSuffixCurrency As String
    Private sPrefixSmallerUnit As String
    Private sSuffixSmallerUnit As String

    ''' <summary>
    ''' Both flags start as False until code sets them.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bDataChanged As Boolean

    Private mbrYesNo As MsgBoxResult

    Private ctlForm As Control
    Private ctlControl As Control
    Private ctlContainer As Control

    ''' <summary>
    ''' Each frmOption builds its own new mdiBusinessSuite2 object rather than referring to an
    ''' existing window.
    ''' </summary>
    Private MDI As mdiBusinessSuite2 = New mdiBusinessSuite2

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents fields hold live controls before any
    ''' handler or caller touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when no designer component needed a container. When disposing
        ' is False, the call comes from finalization, and managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own cleanup is never skipped.
        MyBase.Dispose(disposing)
    End Sub
End Class
