Partial Class frmChequePrinter
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        ' The helper classes are declared without New in the code pieces; they are made here.
        clsEagle = New EagleClass
        clsNebula = New NebulaClassLibrary.NebulaClass
        clsMDI = New clsMDIClass

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The handlers below carry no Handles clause; they are wired here with the controls.
        AddHandler Me.Load, AddressOf frmChequePrinter_Load
        AddHandler Me.Closing, AddressOf frmChequePrinter_Closing
        AddHandler Me.FormClosed, AddressOf frmChequePrinter_FormClosed
        AddHandler cmnChangeLabel.Click, AddressOf cmnChangeLabel_Click
        AddHandler cmnHelp.Click, AddressOf cmnHelp_Click
        AddHandler btnPreview.Click, AddressOf btnPreview_Click
        AddHandler btnPrint.Click, AddressOf btnPrint_Click
        AddHandler btnExit.Click, AddressOf btnExit_Click
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents prtPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn9 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn10 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn11 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn12 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn13 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridBoolColumn1 As System.Windows.Forms.DataGridBoolColumn
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gbxPayTo As System.Windows.Forms.GroupBox
    Friend WithEvents radUnspecified As System.Windows.Forms.RadioButton

    Private bCellChange As Boolean
    Private bNotInitialize As Boolean
    Private bNameOnlyChecking As Boolean
    Private bRadioBoxCheckStatus As Boolean
    Private iLastMailToIndex As Integer
    Private iLastPayID As Integer
    Private iOrganizationCurID As Integer
    ''' <summary>
    ''' Set by the caller before Show: rbFromCaller says the cheque comes from a transaction form.
    ''' </summary>
    Friend rbFromCaller As Boolean
    Friend riCompanyID As Integer, riFromAccountID As Integer, riPayID As Integer, riPersonID As Integer
    Friend rsGroup As String, rsTransactNo As String, rsUnregCompany As String

End Class
