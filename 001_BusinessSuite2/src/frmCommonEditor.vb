' A dialog for renaming or deleting entries in one lookup list, such as salutes, countries or
' account types, chosen through EditColumn. The caller sets EditColumn, which binds and loads the
' combo box, along with riIdentity and rsColumnName, and then shows the form. Load applies
' connection settings, tooltips and translation, then selects riIdentity. Each selection change
' stores the id in iIdentity, asks clsEagle whether that id is in use, and sbrDataGuard turns the
' result into button states. Correct and Delete call the clsEagle member for the column, reload
' the list on success and set rbChanged so the caller can see the list changed.
Imports BusinessSuite2.EagleClass
Imports BusinessSuite2.clsMDIClass
Imports RalleTro


Public Class frmCommonEditor
    ''' <summary>
    ''' Each member has a matching case in the EditColumn setter, the selection handler and both
    ''' button handlers. A new member needs a case in every one of those Select blocks, or its list
    ''' loads nothing and its buttons do nothing. SaluteName is 0, so it is the default value of
    ''' _EditColumn.
    ''' </summary>
    Enum eColumnName
        SaluteName
        GenderName
        FieldName
        CategoryName
        CountryName
        StateName
        CityName
        DepartmentName
        TitleName
        ReportTypeName
        AccountTypeName
    End Enum
    ''' <summary>
    ''' Both helpers are unusable for server calls until sbrApplyConfig has copied the connection
    ''' settings into them.
    ''' </summary>
    Dim clsEagle As New EagleClass
    Dim clsMDI As New clsMDIClass

    ''' <summary>
    ''' Id of the current selection. CInt(Nothing) gives 0, so it is 0 when nothing is selected, and
    ''' sbrDataGuard treats 0 as "no entry".
    ''' </summary>
    Dim iIdentity As Integer
    ''' <summary>
    ''' Holds the edited id across LoadDataSet, because reloading can fire SelectedIndexChanged and
    ''' overwrite iIdentity before the old selection is restored.
    ''' </summary>
    Dim iLastIdentity As Integer
    ''' <summary>
    ''' Stays False until Load sets it. Selection changes raised while the EditColumn setter loads
    ''' data therefore skip the in-use lookup.
    ''' </summary>
    Dim bNotInitialize As Boolean
    ''' <summary>
    ''' Set in the selection handler and read by sbrDataGuard to block Delete and show the in-use
    ''' message.
    ''' </summary>
    Dim bUsed As Boolean
    Dim mbrOkCancel As MsgBoxResult

    ''' <summary>
    ''' Used as For Each loop variables. Each loop is driven by its own enumerator, so when the
    ''' recursion in sbrScanControl overwrites ctlContainer, no items are skipped.
    ''' </summary>
    Dim ctlForm, ctlContainer As Control
    ''' <summary>
    ''' rbChanged is the output to the caller. rsColumnName and riIdentity are inputs: the label
    ''' text, and the id to preselect, which Delete then refuses to remove.
    ''' </summary>
    Friend rbChanged As Boolean
    Friend rsFormText As String
    Friend rsColumnName As String
    Friend riIdentity As Integer

    ''' <summary>
    ''' A separate instance whose properties supply the server, database, credentials, translation
    ''' and design-mode flags read throughout this form.
    ''' </summary>
    Dim MDI As New mdiBusinessSuite2
    Private _EditColumn As eColumnName
    ''' <summary>
    ''' The setter does the binding and loading. Assigning it before Load runs is what fills the
    ''' combo box; if it is never assigned, the list stays empty even though _EditColumn reads as
    ''' SaluteName.
    ''' </summary>
    Public Property EditColumn() As eColumnName
        Get
            EditColumn = _EditColumn
        End Get
        Set(ByVal Value As eColumnName)
            _EditColumn = Value
            With Me.fcbComboBox
                Select Case Value
                    Case eColumnName.SaluteName
                        .DisplayField = FieldComboBox.eField.Salute
                        .DisplayMember = "SaluteName"
                        .ValueMember = "SaluteID"
                        .LoadDataSet()
                        ' After every LoadDataSet in this form, the matching ViewBy property is
                        ' set to -3. The reloads in both button handlers repeat this step so the
                        ' list is viewed the same way.
                        .ViewBySaluteID = -3
                    Case eColumnName.GenderName
                        .DisplayField = FieldComboBox.eField.Gender
                        .DisplayMember = "GenderName"
                        .ValueMember = "GenderID"
                        .LoadDataSet()
                        .ViewByGenderID = -3
                    Case eColumnName.FieldName
                        .DisplayField = FieldComboBox.eField.Field
                        .DisplayMember = "FieldName"
                        .ValueMember = "FieldID"
                        .LoadDataSet()
                        .ViewByFieldID = -3
                    Case eColumnName.CategoryName
                        .DisplayField = FieldComboBox.eField.Category
                        .DisplayMember = "CategoryName"
                        .ValueMember = "CategoryID"
                        .LoadDataSet()
                        .ViewByCategoryID = -3
                    Case eColumnName.CountryName
                        .DisplayField = FieldComboBox.eField.CountryName
                        .DisplayMember = "CountryName"
                        .ValueMember = "CountryID"
                        .LoadDataSet()
                        .ViewByCountryID = -3
                    Case eColumnName.StateName
                        .DisplayField = FieldComboBox.eField.StateName
                        .DisplayMember = "StateName"
                        .ValueMember = "StateID"
                        .LoadDataSet()
                        .ViewByStateID = -3
                    Case eColumnName.CityName
                        .DisplayField = FieldComboBox.eField.CityName
                        .DisplayMember = "CityName"
                        .ValueMember = "CityID"
                        .LoadDataSet()
                        .ViewByCityID = -3
                    Case eColumnName.DepartmentName
                        .DisplayField = FieldComboBox.eField.DepartmentName
                        .DisplayMember = "DepartmentName"
                        .ValueMember = "DepartmentID"
                        .LoadDataSet()
                        .ViewByDepartmentID = -3
                    Case eColumnName.TitleName
                        .DisplayField = FieldComboBox.eField.TitleName
                        .DisplayMember = "TitleName"
                        .ValueMember = "TitleID"
                        .LoadDataSet()
                        .ViewByTitleID = -3
                    Case eColumnName.ReportTypeName
                        .DisplayField = FieldComboBox.eField.ReportTypeName
                        .DisplayMember = "ReportTypeName"
                        .ValueMember = "ReportTypeID"
                        .LoadDataSet()
                        .ViewByReportTypeID = -3
                    Case eColumnName.AccountTypeName
                        .DisplayField = FieldComboBox.eField.AccountTypeName
                        .DisplayMember = "AccountTypeName"
                        .ValueMember = "AccountTypeID"
                        .LoadDataSet()
                        .ViewByAccountTypeID = -3
                End Select
            End With
        End Set
    End Property

    ''' <summary>
    ''' Only in design mode: writes the selected id and riIdentity into the title bar so the state
    ''' can be watched.
    ''' </summary>
    Private Sub sbrVariable()
        If MDI.DESIGN Then Me.Text = " MeID " & iIdentity & " CaID " & riIdentity & " Used: "
    End Sub
    ''' <summary>
    ''' Must run before any clsEagle or clsMDI call, which is why Load calls it first.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With

    End Sub
    ''' <summary>
    ''' Starts the tooltip scan from the form's top-level controls. sbrScanControl descends from
    ''' there.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    ''' <summary>
    ''' Gives each control a tooltip built by clsEagle from the clsMDI text looked up by form name
    ''' and control name. It then recurses into the control's children.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' Array.IndexOf compares the exact runtime type. A control whose class derives from a
            ' listed container type is not matched, so its children get no tooltips.
            If Array.IndexOf(clsMDI.ContainerType, (.GetType)) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Order matters here. Configuration comes first, then tooltips and translation. Then
    ''' bNotInitialize is set, so the preselection below fires the selection handler and fills bUsed
    ''' before sbrDataGuard runs.
    ''' </summary>
    Private Sub frmCommonEditorLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyConfig()
        If MDI.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        bNotInitialize = True

        Me.lblColumnName.Text = rsColumnName
        rbChanged = False

        ' Assigning -1 first moves the selection away from whatever is current. Assigning
        ' riIdentity next is then a change, so SelectedIndexChanged runs even if that id was
        ' already selected.
        Me.fcbComboBox.SelectedValue = -1
        Me.fcbComboBox.SelectedValue = Me.riIdentity
        ' Takes the id back from the combo box, not from riIdentity. If riIdentity is not in the
        ' list, iIdentity gets whatever the box reports, which is 0 for Nothing.
        iIdentity = CInt(Me.fcbComboBox.SelectedValue)
        sbrDataGuard()
        sbrVariable()
        Me.fcbComboBox.Focus()
    End Sub

    ''' <summary>
    ''' On each selection while initialized: stores the id, asks clsEagle for the in-use flag of the
    ''' matching table, then refreshes the buttons and the title.
    ''' </summary>
    Private Sub fcbComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbComboBox.SelectedIndexChanged
        If bNotInitialize Then
            iIdentity = CInt(Me.fcbComboBox.SelectedValue)
            Select Case Me.EditColumn
                Case eColumnName.SaluteName
                    bUsed = clsEagle.查已使用(eTable.SALUTE, iIdentity)
                Case eColumnName.GenderName
                    ' Gender entries are always treated as in use, so their Delete button is never
                    ' enabled and sbrDataGuard shows its Add/Delete notice instead.
                    bUsed = True
                Case eColumnName.FieldName
                    bUsed = clsEagle.查已使用(eTable.FIELD, iIdentity)
                Case eColumnName.CategoryName
                    bUsed = clsEagle.查已使用(eTable.CATEGORY, iIdentity)
                Case eColumnName.CountryName
                    bUsed = clsEagle.查已使用(eTable.COUNTRY, iIdentity)
                Case eColumnName.StateName
                    bUsed = clsEagle.查已使用(eTable.STATE, iIdentity)
                Case eColumnName.CityName
                    bUsed = clsEagle.查已使用(eTable.CITY, iIdentity)
                Case eColumnName.DepartmentName
                    bUsed = clsEagle.查已使用(eTable.DEPARTMENT, iIdentity)
                Case eColumnName.TitleName
                    bUsed = clsEagle.查已使用(eTable.JOBTITLE, iIdentity)
                Case eColumnName.ReportTypeName
                    bUsed = clsEagle.查已使用(eTable.REPORTTYPE, iIdentity)
                Case eColumnName.AccountTypeName
                    bUsed = clsEagle.查已使用(eTable.ACCOUNTTYPE, iIdentity)
            End Select

            sbrDataGuard()
            sbrVariable()

        End If
    End Sub

    ''' <summary>
    ''' Renames the selected id to the text currently typed in the combo box. On success it reloads
    ''' the list and reselects the same id, so the user sees the new name in place.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        ' Saved before the call, because LoadDataSet can raise SelectedIndexChanged and overwrite
        ' iIdentity.
        iLastIdentity = iIdentity
        Select Case _EditColumn
            Case frmCommonEditor.eColumnName.SaluteName
                clsEagle.改尊稱(iIdentity, fcbComboBox.Text, ePOP.ALL)
                If clsEagle.pbSuccess Then
                    fcbComboBox.LoadDataSet()
                    Me.fcbComboBox.ViewBySaluteID = -3
                    fcbComboBox.SelectedValue = iLastIdentity
                End If
            Case frmCommonEditor.eColumnName.GenderName
                clsEagle.改姓別(iIdentity, fcbComboBox.Text, ePOP.ALL)
                If clsEagle.pbSuccess Then
                    fcbComboBox.LoadDataSet()
                    Me.fcbComboBox.ViewByGenderID = -3
                    fcbComboBox.SelectedValue = iLastIdentity
                End If
            Case frmCommonEditor.eColumnName.FieldName
                clsEagle.改領域(iIdentity, fcbComboBox.Text, ePOP.ALL)
                If clsEagle.pbSuccess Then
                    fcbComboBox.LoadDataSet()
                    Me.fcbComboBox.ViewByFieldID = -3
                    fcbComboBox.SelectedValue = iLastIdentity
                End If
            Case frmCommonEditor.eColumnName.CategoryName
                clsEagle.改種類(iIdentity, fcbComboBox.Text, ePOP.ALL)
                If clsEagle.pbSuccess Then
                    fcbComboBox.LoadDataSet()
                    Me.fcbComboBox.ViewByCategoryID = -3
                    fcbComboBox.SelectedValue = iLastIdentity
                End If
            Case frmCommonEditor.eColumnName.CountryName
                clsEagle.改國家(iIdentity, fcbComboBox.Text, ePOP.ALL)
                If clsEagle.pbSuccess Then
                    fcbComboBox.LoadDataSet()
                    Me.fcbComboBox.ViewByCountryID = -3
                    fcbComboBox.SelectedValue = iLastIdentity
                End If
            Case frmCommonEditor.eColumnName.StateName
                clsEagle.改州(iIdentity, fcbComboBox.Text, ePOP.ALL)
                If clsEagle.pbSuccess Then
                    fcbComboBox.LoadDataSet()
                    Me.fcbComboBox.ViewByStateID = -3
                    fcbComboBox.SelectedValue = iLastIdentity
                End If
            Case frmCommonEditor.eColumnName.CityName
                clsEagle.改城市(iIdentity, fcbComboBox.Text, ePOP.ALL)
                If clsEagle.pbSuccess Then
                    fcbComboBox.LoadDataSet()
                    Me.fcbComboBox.ViewByCityID = -3
                    fcbComboBox.SelectedValue = iLastIdentity
                End If
            Case frmCommonEditor.eColumnName.DepartmentName
                clsEagle.改部門(iIdentity, fcbComboBox.Text, ePOP.ALL)
                If clsEagle.pbSuccess Then
                    fcbComboBox.LoadDataSet()
                    Me.fcbComboBox.ViewByDepartmentID = -3
                    fcbComboBox.SelectedValue = iLastIdentity
                End If
            Case frmCommonEditor.eColumnName.TitleName
                clsEagle.改頭銜(iIdentity, fcbComboBox.Text, ePOP.ALL)
                If clsEagle.pbSuccess Then
                    fcbComboBox.LoadDataSet()
                    Me.fcbComboBox.ViewByTitleID = -3
                    fcbComboBox.SelectedValue = iLastIdentity
                End If
            Case frmCommonEditor.eColumnName.ReportTypeName
                clsEagle.改報告類別(iIdentity, fcbComboBox.Text, ePOP.ALL)
                If clsEagle.pbSuccess Then
                    fcbComboBox.LoadDataSet()
                    Me.fcbComboBox.ViewByReportTypeID = -3
                    fcbComboBox.SelectedValue = iLastIdentity
                End If
            Case frmCommonEditor.eColumnName.AccountTypeName
                clsEagle.改戶口類別(iIdentity, fcbComboBox.Text, ePOP.ALL)
                If clsEagle.pbSuccess Then
                    fcbComboBox.LoadDataSet()
                    Me.fcbComboBox.ViewByAccountTypeID = -3
                    fcbComboBox.SelectedValue = iLastIdentity
                End If
        End Select
        ' rbChanged only ever goes from False to True in this form. A failed attempt after an
        ' earlier success leaves it True for the caller.
        If clsEagle.pbSuccess Then rbChanged = True
        sbrVariable()
        Me.fcbComboBox.Focus()
    End Sub

    ''' <summary>
    ''' Asks for confirmation with a translated message that quotes the current text. Nothing
    ''' happens unless the user picks OK.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        mbrOkCancel = MsgBox("'" & fcbComboBox.Text & clsEagle.譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Delete ") & Me.lblColumnName.Text)

        If mbrOkCancel = MsgBoxResult.Ok Then
            ' After a successful delete, the list is reloaded and the deleted id is assigned back
            ' to SelectedValue. The selection is then whatever the combo box does with an id no
            ' longer in its data.
            iLastIdentity = iIdentity
            Select Case _EditColumn
                Case frmCommonEditor.eColumnName.SaluteName
                    clsEagle.刪尊稱(iIdentity, ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        fcbComboBox.LoadDataSet()
                        Me.fcbComboBox.ViewBySaluteID = -3
                        fcbComboBox.SelectedValue = iLastIdentity
                    End If
                ' Gender has no delete call here. The button is kept disabled for it through
                ' bUsed.
                Case frmCommonEditor.eColumnName.GenderName
                Case frmCommonEditor.eColumnName.FieldName
                    clsEagle.刪領域(iIdentity, ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        fcbComboBox.LoadDataSet()
                        Me.fcbComboBox.ViewByFieldID = -3
                        fcbComboBox.SelectedValue = iLastIdentity
                    End If
                Case frmCommonEditor.eColumnName.CategoryName
                    clsEagle.刪種類(iIdentity, ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        fcbComboBox.LoadDataSet()
                        Me.fcbComboBox.ViewByCategoryID = -3
                        fcbComboBox.SelectedValue = iLastIdentity
                    End If
                Case frmCommonEditor.eColumnName.CountryName
                    clsEagle.刪國家(iIdentity, ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        fcbComboBox.LoadDataSet()
                        Me.fcbComboBox.ViewByCountryID = -3
                        fcbComboBox.SelectedValue = iLastIdentity
                    End If
                Case frmCommonEditor.eColumnName.StateName
                    clsEagle.刪州(iIdentity, ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        fcbComboBox.LoadDataSet()
                        Me.fcbComboBox.ViewByStateID = -3
                        fcbComboBox.SelectedValue = iLastIdentity
                    End If
                Case frmCommonEditor.eColumnName.CityName
                    clsEagle.刪城市(iIdentity, ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        fcbComboBox.LoadDataSet()
                        Me.fcbComboBox.ViewByCityID = -3
                        fcbComboBox.SelectedValue = iLastIdentity
                    End If
                Case frmCommonEditor.eColumnName.DepartmentName
                    clsEagle.刪部門(iIdentity, ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        fcbComboBox.LoadDataSet()
                        Me.fcbComboBox.ViewByDepartmentID = -3
                        fcbComboBox.SelectedValue = iLastIdentity
                    End If
                Case frmCommonEditor.eColumnName.TitleName
                    clsEagle.刪頭銜(iIdentity, ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        fcbComboBox.LoadDataSet()
                        Me.fcbComboBox.ViewByTitleID = -3
                        fcbComboBox.SelectedValue = iLastIdentity
                    End If
                Case frmCommonEditor.eColumnName.AccountTypeName
                    clsEagle.刪戶口類別(iIdentity, ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        fcbComboBox.LoadDataSet()
                        Me.fcbComboBox.ViewByAccountTypeID = -3
                        fcbComboBox.SelectedValue = iLastIdentity
                    End If
                Case frmCommonEditor.eColumnName.ReportTypeName
                    clsEagle.刪報告類別(iIdentity, ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        fcbComboBox.LoadDataSet()
                        Me.fcbComboBox.ViewByReportTypeID = -3
                        fcbComboBox.SelectedValue = iLastIdentity
                    End If
            End Select
            If clsEagle.pbSuccess Then rbChanged = True
            sbrVariable()
            fcbComboBox.Focus()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Computes button states and the notice from iIdentity, riIdentity and bUsed. Example: with
    ''' riIdentity = 5, selecting 5 disables Delete but keeps Correct; selecting an unused 7 enables
    ''' both; nothing selected (0) disables both.
    ''' </summary>
    Private Sub sbrDataGuard()
        If iIdentity = 0 Then
            btnCorrect.Enabled = False
        Else
            btnCorrect.Enabled = True
        End If
        ' VB Or and And evaluate both sides; every operand here is a plain variable, so that has
        ' no side effect.
        If iIdentity = 0 Or iIdentity = riIdentity Or bUsed Then
            btnDelete.Enabled = False
        Else
            btnDelete.Enabled = True
        End If
        ' The notice appears only for a real selected id (above 0). Gender gets a general notice
        ' about adding and deleting; other lists name the entry that is in use.
        If bUsed And CInt(fcbComboBox.SelectedValue) > 0 Then
            If EditColumn = eColumnName.GenderName Then
                infInUsed.Text = clsEagle.譯句子("You cannot Add or Delete ") & rsColumnName
            Else
                infInUsed.Text = "'" & fcbComboBox.Text & clsEagle.譯句子("' is used by other, Delete does not allowed.")
            End If
        Else
            infInUsed.Text = ""
        End If
    End Sub
End Class
