' Declares a Windows form's controls and per-instance working state, and releases its component
' container when the form is disposed. Every control field is Friend WithEvents, so event handlers
' can bind to it with Handles clauses and other code in the same assembly can reach it. Helper
' objects and the picture box target are created by field initializers on each construction. The
' integer IDs, strings, flags and message-box results start at their type defaults and are not
' given other values here.
Imports Microsoft.VisualBasic
Imports NebulaClassLibrary
Imports RalleTro
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmOrganization
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed resources are released only when disposing is True. On a finalizer call it is
        ' False, and other managed objects may already have been finalized, so only the base
        ' cleanup runs.
        If disposing Then
            ' components stays Nothing when no designer component has been placed in the
            ' container. This check avoids a NullReferenceException on that path.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the form's window handle and its child controls are
        ' released whether or not the container existed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one moves its Handles-bound
    ''' handlers to the new control and unhooks them from the old one.
    ''' </summary>
    Friend WithEvents btnEditCityName As System.Windows.Forms.Button
    Friend WithEvents btnEditCountryName As System.Windows.Forms.Button
    Friend WithEvents btnEditStateName As System.Windows.Forms.Button
    Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Friend WithEvents fcbCityName As FieldComboBox
    Friend WithEvents fcbStateName As FieldComboBox
    Friend WithEvents fcbCountryName As FieldComboBox
    Friend WithEvents txtHandphone As System.Windows.Forms.TextBox
    Friend WithEvents lblFaxNo As System.Windows.Forms.Label
    Friend WithEvents txtFaxNo As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents txtRegistrationNo As System.Windows.Forms.TextBox
    Friend WithEvents lblRegNo As System.Windows.Forms.Label
    Friend WithEvents lblOrganizationCode As System.Windows.Forms.Label
    Friend WithEvents txtOrganizationCode As System.Windows.Forms.TextBox
    Friend WithEvents lblOrganizationName As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents grdOrganization As OrganizationGrid
    Friend WithEvents txtOrganizationNote As System.Windows.Forms.TextBox
    Friend WithEvents tbcOrganization As System.Windows.Forms.TabControl
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' The five image slots are logo, trade mark, certification body, accreditor and artistic name.
    ''' Each has a picture box, a label, and a width and height NumberUpDown pair declared further
    ''' down.
    ''' </summary>
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox

    Friend WithEvents picTradeMark As System.Windows.Forms.PictureBox
    Friend WithEvents lblTradeMark As System.Windows.Forms.Label
    Friend WithEvents lblLogo As System.Windows.Forms.Label
    Friend WithEvents lblCertificationBody As System.Windows.Forms.Label
    Friend WithEvents lblAccreditor As System.Windows.Forms.Label
    Friend WithEvents picCertificationBody As System.Windows.Forms.PictureBox
    Friend WithEvents picAccreditor As System.Windows.Forms.PictureBox
    Friend WithEvents lblWebSite As System.Windows.Forms.Label
    Friend WithEvents txtWebSite As System.Windows.Forms.TextBox
    Friend WithEvents lblArtisticName As System.Windows.Forms.Label
    Friend WithEvents picArtisticName As System.Windows.Forms.PictureBox
    Friend WithEvents btnClearImage As System.Windows.Forms.Button
    Friend WithEvents btnImportImage As System.Windows.Forms.Button
    Friend WithEvents lblOrganizationNote As System.Windows.Forms.Label
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents tabImage As System.Windows.Forms.TabPage
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents fcbCurrencyName As FieldComboBox
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents chkDisconOrganization As System.Windows.Forms.CheckBox
    Friend WithEvents lblCurrencyName As System.Windows.Forms.Label
    Friend WithEvents lblCityName As System.Windows.Forms.Label
    Friend WithEvents lblStateName As System.Windows.Forms.Label
    Friend WithEvents lblCountryName As System.Windows.Forms.Label
    Friend WithEvents lblPhoneNo As System.Windows.Forms.Label
    Friend WithEvents lblPlace As System.Windows.Forms.Label
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox
    Friend WithEvents lblOrganizationBranch As System.Windows.Forms.Label
    Friend WithEvents infSelectImage As System.Windows.Forms.Label
    Friend WithEvents btnLoadImage As System.Windows.Forms.Button
    Friend WithEvents gbxUpdateImage As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The width and height values come in pairs, one pair for each of the five picture boxes. A
    ''' change to one image slot needs its matching pair changed as well.
    ''' </summary>
    Friend WithEvents nudLogoWidth As RalleTro.NumberUpDown
    Friend WithEvents nudLogoHeight As RalleTro.NumberUpDown
    Friend WithEvents nudArtisticNameWidth As RalleTro.NumberUpDown
    Friend WithEvents nudArtisticNameHeight As RalleTro.NumberUpDown
    Friend WithEvents nudAccreditorWidth As RalleTro.NumberUpDown
    Friend WithEvents nudAccreditorHeight As RalleTro.NumberUpDown
    Friend WithEvents nudCertificationBodyHeight As RalleTro.NumberUpDown
    Friend WithEvents nudCertificationBodyWidth As RalleTro.NumberUpDown
    Friend WithEvents nudTradeMarkHeight As RalleTro.NumberUpDown
    Friend WithEvents nudTradeMarkWidth As RalleTro.NumberUpDown
    Friend WithEvents lblHandPhone As System.Windows.Forms.Label
    Friend WithEvents lblTradeMark01 As System.Windows.Forms.Label
    Friend WithEvents lblCertificationBody01 As System.Windows.Forms.Label
    Friend WithEvents lblAccreditor01 As System.Windows.Forms.Label
    Friend WithEvents lblArtisticName01 As System.Windows.Forms.Label
    Friend WithEvents lblLogo01 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Both organization name and branch use DistinctComboBox, while city, state, country, currency
    ''' and field use FieldComboBox.
    ''' </summary>
    Friend WithEvents dcbOrganizationName As DistinctComboBox
    Friend WithEvents dcbOrganizationBranch As DistinctComboBox
    Friend WithEvents txtLocationContact As System.Windows.Forms.TextBox
    Friend WithEvents lblLetterHead As System.Windows.Forms.Label
    Friend WithEvents gbxView As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These three radio buttons sit alongside gbxView. sRadioButton below is a string field that
    ''' is declared but not assigned in this class.
    ''' </summary>
    Friend WithEvents radLocation As System.Windows.Forms.RadioButton
    Friend WithEvents radContact As System.Windows.Forms.RadioButton
    Friend WithEvents radParticular As System.Windows.Forms.RadioButton
    Friend WithEvents tabDetail As System.Windows.Forms.TabPage
    Friend WithEvents btnEditFieldName As System.Windows.Forms.Button
    Friend WithEvents fcbFieldName As FieldComboBox
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblAddressFormat As System.Windows.Forms.Label
    Friend WithEvents afbAddressFormat As RalleTro.AddressFormatComboBox

    ''' <summary>
    ''' VB runs these initializers after the base constructor and before the body of New, so these
    ''' helpers already exist when InitializeComponent is called.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' All of these IDs start at 0. Nothing here assigns them, so a 0 cannot be told apart from a
    ''' value that was never set.
    ''' </summary>
    Private iOrganizationID As Integer
    Private iLastCountryID As Integer
    Private iLastStateID As Integer
    Private iLastCityID As Integer
    Private iLastFieldID As Integer
    Private iCompanyID As Integer
    Private iCommunicationID As Integer
    ''' <summary>
    ''' gBlankImage starts as Nothing. No byte array is allocated here.
    ''' </summary>
    Private gBlankImage() As Byte

    Private sTargetPicture As String
    Private sRadioButton As String
    Private tMailAddress As String
    Private sMeasurement As String
    ''' <summary>
    ''' This PictureBox is created separately from the five designer picture boxes, and is not added
    ''' to any control collection or to components in this class.
    ''' </summary>
    Private picTargetPicture As New PictureBox
    Private sSupportName As String
    Private tLocationContact As String

    ''' <summary>
    ''' Every flag starts as False until other code sets it.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bCellChange As Boolean
    Private bImport As Boolean
    Private bReset As Boolean
    Private bToTextSub As Boolean
    Private bOrganizationActive As Boolean
    Private bDataChanged As Boolean
    Private bmm As Boolean
    Private bErrorCaught As Boolean
    Private bSupportAdd As Boolean
    Private bDisconCompanyPerson As Boolean

    ''' <summary>
    ''' The two MsgBoxResult fields start at the enum's default value.
    ''' </summary>
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult

    Private ctlForm As Control
    Private ctlContainer As Control
    ''' <summary>
    ''' Each form instance constructs its own mdiBusinessSuite2 here, as a field initializer, when
    ''' the form itself is constructed.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' The field initializers above have already run by the time this body executes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
