''' <summary>
''' Lists the visible texts of the form in rfrmScannedForm in lvwTranslate, lets the user edit the
''' selected text and its short form, and then saves or reverts it through clsEagle. On load,
''' settings are copied into clsEagle and clsMDI, tooltips are optionally attached, and the scanned
''' form is walked recursively through containers and data grids, with sbrAddListView adding each
''' text once. Selecting a row fills the text boxes, editing them sets rbChanged, and sbrDataGuard
''' enables the buttons. The caller must assign rfrmScannedForm before the form loads, and reads the
''' Friend rb/rs fields after it closes.
''' </summary>
Public Class frmChangeLabel

    'Initilization
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass
    Dim iTotalAccessID As Integer
    ''' <summary>
    ''' Set in sbrApplyOption from the highest access right; while False, sbrDataGuard keeps Change
    ''' and Default disabled whatever the text is.
    ''' </summary>
    Dim bCanChange As Boolean

    'Frequently used Object
    Dim ctlControl As Control
    Dim ctlContainerControl As Control
    ''' <summary>
    ''' Matched by exact type through Array.IndexOf, so a class derived from these types is neither
    ''' listed as a container nor recursed into.
    ''' </summary>
    Dim typContainer() As Type = New Type() {GetType(GroupBox), GetType(TabControl), GetType(TabPage)}
    Dim typLabelControl() As Type = New Type() {GetType(CheckBox), GetType(Label), GetType(Button), GetType(RadioButton), GetType(LinkLabel)}
    Dim grdDataGrid As DataGrid
    Dim dgsTableStyle As DataGridTableStyle
    Dim colColumnStyle As DataGridColumnStyle
    Dim tipToolTip As ToolTip

    'Translate
    Dim sActualLabel, sControlName, sTypeName As String

    'return variable
        'For programmer's Information
        Dim ctlForm As Control
        Dim ctlContainer As Control

        ''' <summary>
        ''' Its Text, Name and child controls are read during Load, so the caller has to assign it
        ''' before showing this form.
        ''' </summary>
        Friend rfrmScannedForm As New Form
        ''' <summary>
        ''' rbChanged is cleared on every selection and set by any edit to the two text boxes;
        ''' rbReverse becomes True only after a successful revert.
        ''' </summary>
        Friend rbChanged, rbReverse As Boolean
        Friend rsAffectedControl, rsNewText, rsShortForm As String

    Dim MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Name:" & sControlName
        End If
    End Sub

    Private Sub sbrApplyOption()

        'Eagle
            With clsEagle
                .ServerName = mdiBusinessSuite2.SERVER_NAME
                .Database = mdiBusinessSuite2.DATABASE
                .UserID = mdiBusinessSuite2.USER_ID
                .Password = mdiBusinessSuite2.PASSWORD
                .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
                .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End With

        'MDI
            With clsMDI
                .ServerName = mdiBusinessSuite2.SERVER_NAME
                .Database = mdiBusinessSuite2.DATABASE
                .UserID = mdiBusinessSuite2.USER_ID
                .Password = mdiBusinessSuite2.PASSWORD
                'MultiLingual
                .翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            End With

        'Option Setting
            'Access ID
                If fxTotalAccessID() >= 4 Then
                    bCanChange = True
                Else
                    bCanChange = False
                End If

    End Sub

    Private Sub sbrControlSetting()

        ' Loaded before the scan because sbrScanControl looks up help text for each control by
        ' form name and control name.
        clsMDI.HelpTipDataSet = clsEagle.讀幫助XML
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl
            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' Only types in clsMDI.ContainerType are descended into, so controls nested in other
            ' kinds of parents get no tooltip.
            If System.Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With

    End Sub

    Private Sub frmTranslate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '載入設定
            sbrApplyOption() '設定參數
            ' sbrApplyOption runs first because it configures clsEagle and clsMDI, which the
            ' tooltip scan and the label scan both use.
            If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
            clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            sbrScanFormControlLabel()

        'Set Button Setting
            sbrDataGuard()
            sbrVariable()

        Me.lvwTranslate.Focus()

    End Sub

    Private Sub lvwTranslate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTranslate.SelectedIndexChanged
        Dim ListViewItem As ListViewItem

        ' With several rows selected, the loop leaves the text boxes and sControlName holding the
        ' last selected row.
        For Each ListViewItem In Me.lvwTranslate.SelectedItems
            sControlName = ListViewItem.SubItems(1).Text
            sTypeName = ListViewItem.SubItems(2).Text
            With clsEagle
                ' Looks up a stored entry under the name with 除物件名重複種類碼 applied; if one exists,
                ' its user text and short form are shown.
                .讀翻譯(mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.除物件名重複種類碼(sControlName))
                If .pbDataRead Then
                    sActualLabel = .psUserText
                    Me.txtShortForm.Text = .psShortForm

                    'This Object did not use Resource File
                ElseIf sTypeName = "DataGrid" Or sTypeName = "CheckBox" Then 'CheckBox has no word wrap
                    'Check For Short Form 
                        If ListViewItem.Text.Length <= 10 And CInt(ListViewItem.SubItems(3).Text) <= 10 Then
                            sActualLabel = ""
                            Me.txtShortForm.Text = ListViewItem.Text
                        Else
                            sActualLabel = ListViewItem.Text
                            Me.txtShortForm.Text = ""
                        End If
                Else
                    sActualLabel = ListViewItem.Text
                    Me.txtShortForm.Text = ""
                End If
                Me.txtControlLabel.Text = sActualLabel
            End With
        Next
        ' The assignments above raise TextChanged, which sets rbChanged, so it is reset here to
        ' keep a plain selection from counting as an edit.
        rbChanged = False
        sbrDataGuard()
        sbrVariable()

    End Sub

    Private Sub txtLabel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtControlLabel.TextChanged, txtShortForm.TextChanged

        rbChanged = True
        sbrDataGuard()
        sbrVariable()

    End Sub

    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        'Open Tutorial
            Try
                ' The tutorial address is built from DOMAIN and PRODUCT_ID; if the browser cannot
                ' be started, the same address is shown so the user can open it by hand.
                Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&TopicID=53")
            Catch ex As Exception
                MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&TopicID=53' with other browser")
            End Try
    End Sub

     Private Sub btnReverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click

        With clsNebula
            'Function
                'Get Original
                    rsNewText = clsEagle.取翻譯_標準(mdiBusinessSuite2.ORGANIZATION_ID, .除物件名重複種類碼(sControlName))
                    rsShortForm = ""
                    rsAffectedControl = .除物件名重複種類碼(sControlName)

                    'Delete changed Label(Revert original)
                        clsEagle.刪翻譯(mdiBusinessSuite2.ORGANIZATION_ID, .除物件名重複種類碼(sControlName), EagleClass.ePOP.ALL)
            End With

            ' rbReverse and the dataset reload depend on pbSuccess; the return texts above are set
            ' even if the delete fails.
            If clsEagle.pbSuccess Then
                rbReverse = True
                mdiBusinessSuite2.TRANSLATE_DATASET = clsEagle.選翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
            End If
            Me.Close()
            Me.lvwTranslate.Focus()

    End Sub

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click

        ' Without an edit nothing is saved, and the return fields keep whatever they held before.
        If Me.rbChanged Then
            With clsNebula
                'Function
                    'Chack Available
                        clsEagle.維翻譯(mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.除物件名重複種類碼(sControlName), sActualLabel, Me.txtControlLabel.Text, Me.txtShortForm.Text, EagleClass.ePOP.ALL)

                    'Return Variable
                        rsNewText = Me.txtControlLabel.Text
                        rsShortForm = Me.txtShortForm.Text
                        rsAffectedControl = clsNebula.除物件名重複種類碼(sControlName)
            End With

                    'Rebuild Dataset
                        mdiBusinessSuite2.TRANSLATE_DATASET = clsEagle.選翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
        End If
        Me.Close()
        Me.lvwTranslate.Focus()

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clearing the return texts tells the caller that no control needs relabelling.
        rsNewText = ""
        rsShortForm = ""
        rsAffectedControl = ""
        Me.Close()
    End Sub

    Private Sub sbrScanFormControlLabel()

        ' The form caption is added first with a fixed width of 680, which becomes
        ' floor(680/6.8)=100 characters.
        sbrAddListView(rfrmScannedForm.Text, rfrmScannedForm.Name, "Form", 680)
        For Each ctlControl In rfrmScannedForm.Controls
            sbrScanLabelledControl(ctlControl)
        Next

    End Sub

    Private Sub sbrScanLabelledControl(ByVal ctlContainer As Control)

        Dim ctlControl As Control

        With ctlContainer
            If System.Array.IndexOf(typContainer, .GetType) >= 0 Then

                ' A container's own caption is listed only when it is non-blank, and its children
                ' are scanned either way.
                If Not .Text = "" Then sbrAddListView(.Text, .Name, clsMDI.取表格物件種類名(ctlContainer), .Width)
                For Each ctlControl In ctlContainer.Controls
                    sbrScanLabelledControl(ctlControl)
                Next

            End If

            If System.Array.IndexOf(typLabelControl, ctlContainer.GetType) >= 0 Then
                ' Names starting with "inf" or "nbl" are skipped; the prefix test is ordinal and
                ' therefore case-sensitive.
                If Not .Text = "" AndAlso Not .Name.StartsWith("inf", StringComparison.Ordinal) AndAlso Not .Name.StartsWith("nbl", StringComparison.Ordinal) Then
                    sbrAddListView(clsNebula.除句間符號(.Text, "&"c), .Name, clsMDI.取表格物件種類名(ctlContainer), .Width)
                End If
            End If

            '處理 DataGrid
            clsMDI.換控制為格表(ctlContainer)
            If Not clsMDI.pgrdDataGrid Is Nothing Then
                grdDataGrid = clsMDI.pgrdDataGrid
                sbrScanDataGrid()
            End If

        End With

    End Sub

    Private Sub sbrScanDataGrid()

        'DataGrid Function, TableStyle.colColumnStyle.HeaderText replace grdDataGrid.Columns(I).HeaderText
            For Each dgsTableStyle In grdDataGrid.TableStyles
                For Each colColumnStyle In dgsTableStyle.GridColumnStyles
                    With colColumnStyle
                        ' Zero-width columns are left out; each column is keyed by its
                        ' MappingName, not by a control name.
                        If .Width > 0 Then
                            sbrAddListView(clsNebula.除句間符號(.HeaderText, "|"c), .MappingName, "DataGrid", colColumnStyle.Width)
                        End If
                    End With
                Next
            Next

    End Sub

    Private Sub sbrScanToolTip(ByVal ctlControlWithTip As Control)

        ' Any exception from the tooltip lookup is swallowed, so a failure just adds no row.
        Try
            If Not tipToolTip.GetToolTip(ctlControlWithTip) = "" Then
                ' The fixed width of 6800 gives 1000 characters, so tooltip text is never treated
                ' as a short form.
                sbrAddListView(tipToolTip.GetToolTip(ctlControlWithTip), ctlControlWithTip.Name, "ToolTip", 6800)
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub sbrAddListView(ByVal sText As String, ByVal sName As String, ByVal sType As String, ByVal iControlWidth As Integer)
        Dim lviTranslate As New ListViewItem
        Dim iTypeAdjust As Integer

        ' These pixel amounts are subtracted before the conversion; for example, a 100-pixel
        ' CheckBox gives floor((100-16)/6.8)=12 characters.
        Select Case sType
            Case "CheckBox"
                iTypeAdjust = 16
            Case "RadioButton"
                iTypeAdjust = 15
            Case "Button"
                iTypeAdjust = 5
            Case Else
                iTypeAdjust = 0
        End Select

        ' A row is a duplicate only when both its text and its normalized name match, so one name
        ' with two different texts gives two rows.
        If fxContainItem(sText, clsNebula.除物件名重複種類碼(sName)) = False Then
            lviTranslate.Text = sText
            lviTranslate.SubItems.Add(clsNebula.除物件名重複種類碼(sName))
            lviTranslate.SubItems.Add(sType)
            lviTranslate.SubItems.Add(Format(Math.Floor((iControlWidth - iTypeAdjust) / 6.8), "n0"))
            Me.lvwTranslate.Items.Add(lviTranslate)
        End If

    End Sub

    ''' <summary>
    ''' Checks every row without stopping at the first match, so each call is linear in the number
    ''' of rows.
    ''' </summary>
    Private Function fxContainItem(ByVal sText As String, ByVal sName As String) As Boolean
        Dim Item As New ListViewItem

        fxContainItem = False
        For Each Item In Me.lvwTranslate.Items
            If Item.Text = sText And Item.SubItems(1).Text = sName Then
                fxContainItem = True
            End If
        Next

    End Function

    Private Function fxTotalAccessID() As Integer

        With clsEagle
            fxTotalAccessID = Math.Max(Math.Max(Math.Max(mdiBusinessSuite2.RIGHT_PURCHASING, mdiBusinessSuite2.RIGHT_INVOICING), Math.Max(mdiBusinessSuite2.RIGHT_INVENTORY, mdiBusinessSuite2.RIGHT_PRODUCT_SALE)), Math.Max(mdiBusinessSuite2.RIGHT_FINANCE_TOOL, mdiBusinessSuite2.RIGHT_CONTACT))
        End With

    End Function

    Private Sub sbrDataGuard()

        ' A label that is empty or whitespace-only, or a missing right, disables both Change and
        ' Default.
        If Trim(Me.txtControlLabel.Text) = "" Or Me.bCanChange = False Then
            btnChange.Enabled = False
            btnDefault.Enabled = False
        Else
            btnChange.Enabled = True
            btnDefault.Enabled = True
        End If

    End Sub

End Class
