' Shows a filtered list of accounts: the user narrows an account grid by account type and account
' name, and can choose whether discontinued accounts are included. On load, sbrApplyConfig copies
' connection and language settings from mdiBusinessSuite2 into clsEagle and clsMDI, then sets up
' and fills the two combo boxes and the grid. After that come the optional tooltips, a whole-form
' pass through clsMDI.翻譯表格所有物件 and the first grid load. Selection events push the current combo
' values into the grid's ViewBy filters. Closing the form removes its name from
' mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.
#Region "Imports"
#End Region

Public Class frmAccountQuery
    Inherits System.Windows.Forms.Form

#Region "3 Layer Constructor & Object Declaration"
    '===================================================================
    '************ This is where you declare your object *************
    '===================================================================

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    ''' <summary>
    ''' Shared by sbrApplyConfig, sbrScanControl and the menu handlers, so it must be configured in
    ''' sbrApplyConfig before any of them run.
    ''' </summary>
    Private clsMDI As New clsMDIClass

#End Region

#Region " Windows Form Designer generated code "

    Private bNotInitialize As Boolean

    Private ctlForm As Control
    ''' <summary>
    ''' A class-level loop variable that recursive calls of sbrScanControl overwrite. Each For Each
    ''' keeps its own enumerator, so an outer loop still visits every one of its children.
    ''' </summary>
    Private ctlContainer As Control
    Dim MDI As New mdiBusinessSuite2

#End Region

#Region " This is for user defined variable codes "

    ''' <summary>
    ''' Only in DESIGN mode, shows the selected account type id in the caption, for example
    ''' "AccType: 3". It runs after load and after each type change.
    ''' </summary>
    Private Sub sbrVariable()

        Const cS_ROUTINE_NAME As String = "sbrVariable"

        'Put user code to initialize the page here

        If mdiBusinessSuite2.DESIGN Then

            Me.Text = "AccType: " & CInt(Me.fcbAccountTypeWithAccount.SelectedValue)

        End If

    End Sub

    Private Sub sbrApplyConfig()

        Const cS_ROUTINE_NAME As String = "sbrApplyConfig"
        '上面這行，不用的話，就留着
        'Put user code to initialize the page here

        Dim Eagle As EagleClass
        Eagle = clsEagle

        With Eagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With
        Eagle = Nothing

        Dim mdiClass As clsMDIClass
        mdiClass = clsMDI
        With mdiClass
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
            'don’t need to add .Translate... because only one cls class has this
        End With
        mdiClass = Nothing


        ' The filter and display field are set before LoadDataSet. Loading with FindByDiscon No
        ' matches the grid's FindByDisconAccount No set in Load.
        With Me.fcbAccountTypeWithAccount
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .LoadDataSet()
        End With

        With Me.dcbAccountName
            .DisplayField = DistinctComboBox.eField.AccountName
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = DistinctComboBox.eField.AccountName
            .LoadDistinctData()
        End With

        With Me.grdAccount
            .ShowColumn = AccountGrid.eGridStyle.FullList_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = AccountGrid.eGridStyle.FullList_Auto
            ' The caption goes through clsEagle, whose settings were assigned a few lines above.
            .CaptionText = clsEagle.譯句子("Account: ")
        End With

    End Sub

    ''' <summary>
    ''' Visits only the form's top-level controls; sbrScanControl descends into containers.
    ''' </summary>
    Private Sub sbrControlSetting()
        '================================================================
        'Processing
        '================================================================
        'Provides tooltiptext for controls
        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next ctlForm
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        '上面這行，不用的話，就留着
        With ctlAllControl
            ' Tooltip text comes from clsMDI.載幫助, keyed by form name and control name, and is
            ' passed through clsEagle.譯句子.
            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlAllControl.Name)))
            ' Array.IndexOf matches exact Type objects, so a subclass of a listed container type
            ' is not descended into.
            If Array.IndexOf(clsMDI.ContainerType, ctlAllControl.GetType) >= 0 Then
                For Each ctlContainer In ctlAllControl.Controls
                    Call sbrScanControl(ctlContainer)
                Next ctlContainer
            End If
        End With
    End Sub
#End Region

#Region " This form triggers "
    ''' <summary>
    ''' Order matters: config loads the combos and grid before tooltips and the whole-form pass run.
    ''' The grid starts without discontinued accounts, and sbrVariable runs last, once a type can be
    ''' selected.
    ''' </summary>
    Private Sub frmAccountQueryLite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Const cS_ROUTINE_NAME As String = "frmAccountQueryLite_Load"

        sbrApplyConfig() 'setup the configuration
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            Call sbrControlSetting()
        End If

        Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET) 'must come after sbrControlSetting()

        With Me.grdAccount
            .FindByDisconAccount = AccountGrid.eBoolean.No
            .LoadAccount()
        End With

        bNotInitialize = True 'this is a switch that you put in some code that you don't want to run twice on initialization
        Call sbrVariable()
    End Sub

    Private Sub frmAccountQueryLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Const cS_ROUTINE_NAME As String = "frmAccountQueryLite_Closing"
        ' Keeps the open-form list in step, so this form name is no longer listed once it closes.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub
#End Region

#Region " Regular Event "

    Private Sub fcbAccountTypeName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbAccountTypeWithAccount.SelectedIndexChanged
        ' IsNumeric guards the CInt below. The handler only acts when the combo's NotLoadDataSet
        ' flag is true. For example, a SelectedValue of "5" sets ViewByAccountTypeID to 5, and the
        ' name text is passed unchanged.
        If IsNumeric(Me.fcbAccountTypeWithAccount.SelectedValue) And (Me.fcbAccountTypeWithAccount.NotLoadDataSet) Then
            With Me.grdAccount
                .ViewByAccountTypeID = CInt(Me.fcbAccountTypeWithAccount.SelectedValue)
                .ViewByAccountName = Me.dcbAccountName.Text
            End With
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Both filters are reapplied together, so the grid always gets the current type and name as a
    ''' pair. Unlike the type handler, there is no IsNumeric check here.
    ''' </summary>
    Private Sub dcbAccountName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dcbAccountName.SelectedIndexChanged
        With Me.grdAccount
            .ViewByAccountTypeID = CInt(Me.fcbAccountTypeWithAccount.SelectedValue)
            .ViewByAccountName = Me.dcbAccountName.Text
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the type list and reloads the grid with or without discontinued accounts.
    ''' LoadAccount runs before the view filters are reapplied, so they act on the freshly loaded
    ''' rows.
    ''' </summary>
    Private Sub chkDisconAccount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisconAccount.CheckedChanged

        Const cS_ROUTINE_NAME As String = "chkDisconAccount_CheckedChanged"

        With Me.fcbAccountTypeWithAccount
            If Me.chkDisconAccount.Checked Then
                .FindByDiscon = FieldComboBox.eBoolean.Yes ' This Row must put before the Load Dataset.
            Else
                .FindByDiscon = FieldComboBox.eBoolean.No ' This Row must put before the Load Dataset.
            End If
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .LoadDataSet() 'This Line should be always after the Display Field
        End With

        With Me.grdAccount
            If Me.chkDisconAccount.Checked Then
                .FindByDisconAccount = AccountGrid.eBoolean.Yes
            Else
                .FindByDisconAccount = AccountGrid.eBoolean.No
            End If
            .LoadAccount()
            .ViewByAccountTypeID = CInt(Me.fcbAccountTypeWithAccount.SelectedValue)
            .ViewByAccountName = Me.dcbAccountName.Text
        End With

    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Const cS_ROUTINE_NAME As String = "cmnChangeLabel_Click"
        Dim obj As New frmChangeLabel

        With obj
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText is taken to mean nothing changed, so no relabelling happens.
            ' After a change, clsEagle.Translate is refreshed from TRANSLATE_DATASET. A reverse
            ' also resets the grid columns and reruns the whole-form pass.
            If .rsNewText <> "" Then
                Call clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    Me.grdAccount.ShowColumn = AccountGrid.eGridStyle.FullList_Auto
                    Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
        End With
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        obj.Dispose()

    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim obj As New frmHelp
        With obj
            ' Passing the form name for both arguments loads the help title and note that are read
            ' on the next two lines.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            With .lstStatus.Items
            End With

            .ShowDialog()

        End With
        obj.Dispose()

    End Sub

    ''' <summary>
    ''' Unchecking fires CheckedChanged only if the box was checked, which reloads the combo and
    ''' grid. Setting SelectedValue to 0 can fire the type handler.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        'to reset selectedvalues and textbox
        Me.chkDisconAccount.Checked = False
        Me.fcbAccountTypeWithAccount.SelectedValue = 0
        Me.dcbAccountName.ResetText()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

End Class
