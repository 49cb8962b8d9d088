' Lets the user pick a data period, a server site and whether tooltips show, using the shared
' settings held on mdiBusinessSuite2. Form_Load copies those settings into the helper objects,
' translates the form, fills the period list and shows its date range, then attaches tooltips by
' walking the control tree if they are turned on. Edits to the period refresh the range and turn
' OK on or off. Closing writes the choices back to the shared settings.
Imports RalleTro
Public Class frmUserOption
    Inherits System.Windows.Forms.Form

    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass

    ''' <summary>
    ''' Stays False until Form_Load ends, so selection changes raised while sbrApplyOption fills and
    ''' sets the period box do not refresh the range or enable OK.
    ''' </summary>
    Dim bNotInitialize As Boolean


    ''' <summary>
    ''' Form-level loop variables; after a recursive scan ctlContainer just holds the last nested
    ''' control visited.
    ''' </summary>
    Dim ctlForm As Windows.Forms.Control
    Dim ctlContainer As Windows.Forms.Control

    Friend rbLoggedOn As Boolean
    Dim MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()
    End Sub

    ''' <summary>
    ''' Connection settings go into both helpers first, before any of the calls made on them below.
    ''' </summary>
    Private Sub sbrApplyOption()

        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD

            .翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
        Call Me.pcbPeriod.LoadPeriod()

        ' Example: a saved period of "" makes the box show "From Past 6 Months".
        If mdiBusinessSuite2.DATA_PERIOD = "" Then
            pcbPeriod.Text = "From Past 6 Months"
        Else
            pcbPeriod.Text = mdiBusinessSuite2.DATA_PERIOD
        End If

        ' The translated label is followed by the period's start and end dates from clsNebula,
        ' joined by " ~ ".
        Me.infPeriodRange.Text = clsEagle.譯句子("Period: ") & clsNebula.取時期之開始日(Me.pcbPeriod.Text) & " ~ " & clsNebula.取時期之結束日(Me.pcbPeriod.Text)

        Me.chkShowToolTip.Checked = mdiBusinessSuite2.SHOW_TOOL_TIP

    End Sub

    Private Sub sbrControlSetting()
        ' Only top-level controls are visited here; sbrScanControl descends into nested ones.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Windows.Forms.Control)

        With ctlAllControl
            ' Tooltip text is looked up by form name and control name, then passed through
            ' clsEagle's translation.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' Array.IndexOf compares Type objects, so only a control whose exact type is listed in
            ' clsMDI.ContainerType is descended into.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With

    End Sub

#Region " Event Handler: General"
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()

        ' The setting is read only at load, so ticking the box takes effect the next time the form
        ' opens.
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            sbrControlSetting()

        End If

        bNotInitialize = True
    End Sub

    ''' <summary>
    ''' This runs on every close, including the title-bar button, so the site and tooltip choices
    ''' are always written back to the shared settings, and the period is when it is a listed one.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

        ' Typed text that is blank or not in the list is dropped, and the earlier DATA_PERIOD is
        ' kept.
        If pcbPeriod.Items.Contains(Trim(pcbPeriod.Text)) And Trim(pcbPeriod.Text) <> "" Then
            mdiBusinessSuite2.DATA_PERIOD = Me.pcbPeriod.Text
        End If

        ' If the domain already starts with the local-network prefix, the radio buttons are
        ' ignored. If neither button is checked, the domain also stays as it is.
        If Not mdiBusinessSuite2.DOMAIN.StartsWith("http://192.168.1.") Then
            If Me.radMainSite.Checked Then
                mdiBusinessSuite2.DOMAIN = "http://main-site.example"
            End If
            If Me.radSpareSite.Checked Then
                mdiBusinessSuite2.DOMAIN = "http://spare-site.example"
            End If
        End If

        mdiBusinessSuite2.SHOW_TOOL_TIP = chkShowToolTip.Checked

    End Sub

    ''' <summary>
    ''' Re-enables OK after a KeyUp disabled it, once a listed item is picked.
    ''' </summary>
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        If bNotInitialize Then
            Me.infPeriodRange.Text = clsEagle.譯句子("Period: ") & clsNebula.取時期之開始日(Me.pcbPeriod.Text) & " ~ " & clsNebula.取時期之結束日(Me.pcbPeriod.Text)
            btnOK.Enabled = True
        End If
    End Sub

    Private Sub pcbPeriod_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pcbPeriod.KeyUp
        ' Unlisted or blank text shows only the label and disables OK, so OK cannot close the form
        ' with such a period.
        If pcbPeriod.Items.Contains(Trim(pcbPeriod.Text)) And Trim(pcbPeriod.Text) <> "" Then
            Me.infPeriodRange.Text = clsEagle.譯句子("Period: ") & clsNebula.取時期之開始日(Me.pcbPeriod.Text) & " ~ " & clsNebula.取時期之結束日(Me.pcbPeriod.Text)
            btnOK.Enabled = True
        Else
            Me.infPeriodRange.Text = clsEagle.譯句子("Period: ")
            btnOK.Enabled = False

        End If
    End Sub

#End Region

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelpTip As New frmHelp
        With frmHelpTip
            ' The form's own name serves as both keys, filling psHelpTipTitle and psHelpTipNote,
            ' which are read next.
            clsEagle.讀幫助(Me.Name, Me.Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            .Dispose()
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Saving happens in Form_Closing, which this close triggers.
        Me.Close()

    End Sub
    Private Sub sbrDataGuard()

    End Sub
End Class
