' Runs a read-only material lookup screen: every material of the current organization is loaded
' into a grid once, and the category list, material-name list, search text and Discontinued box
' then narrow the grid's view. The selected row's feature, specification, note and photo are
' copied into the detail controls. Each filter handler pushes all four filter values to the grid
' through batView_grdMaterial_ByCategoryMaterialDiscon and then refreshes the details through
' sbrToText_MaterialGrid. Three form flags coordinate the grid and filter events, and gBlankImage
' supplies a fallback photo for rows without one.
Imports NebulaClassLibrary.DBAccess
Imports NebulaClassLibrary.ValidationClass
Imports NebulaClassLibrary.FileNIO
Imports System.IO

Public Class frmMaterialQuery

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Windows Form Variable Declaration"
    ''' <summary>
    ''' Configured from the main form's shared settings in sbrApplyConfig, which Load runs before
    ''' anything else uses these objects.
    ''' </summary>
    Dim clsEagle As New EagleClass()
    Dim clsNebula As New NebulaClassLibrary.NebulaClass()
    Dim clsMDI As New clsMDIClass()

    ''' <summary>
    ''' Stays False until Load has finished, so CurrentCellChanged events raised while the grid
    ''' first fills do not refresh the details.
    ''' </summary>
    Dim bNotInitialize As Boolean
    ''' <summary>
    ''' Set when a cell change has already refreshed the details, so the MouseUp that follows the
    ''' same click skips a second refresh.
    ''' </summary>
    Dim bCellChange As Boolean
    ''' <summary>
    ''' True only while btnReset clears the filter controls, so their change handlers do not
    ''' refilter once per cleared control.
    ''' </summary>
    Dim bReset As Boolean

    ''' <summary>
    ''' Loop variables for the tooltip scan; ctlContainer is reused by every level of the
    ''' sbrScanControl recursion.
    ''' </summary>
    Dim ctlForm As Control
    Dim ctlContainer As Control

#End Region

    ''' <summary>
    ''' Bytes of the picture box's starting image, captured in Load; shown whenever a row has no
    ''' photo or the form is reset.
    ''' </summary>
    Private gBlankImage() As Byte
    Dim MDI As New mdiBusinessSuite2


#Region "Windows Form Designer Sub Routine"

    ''' <summary>
    ''' Only in design mode, shows the selected category ID in the title bar, for example "Cat: 3".
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Cat: " & CInt(Me.fcbCategoryWithMaterial.SelectedValue)
        End If
    End Sub

    ' Purpose : To Apply the Configuration from the Main Menu
    Private Sub sbrApplyConfig()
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
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

        ' The category list is limited to material categories of the current organization before
        ' LoadDataSet reads them.
        With fcbCategoryWithMaterial
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        ' Starts with names from every category; choosing a category reloads it filtered by
        ' FindByCategoryID.
        With Me.dcbMaterialName
            .DisplayField = DistinctComboBox.eField.MaterialName
            .LoadDistinctData()
        End With

        ' Only sets the grid's style and organization filter here; the rows are read later, in
        ' Load.
        With Me.grdMaterial
            .ShowColumn = MaterialGrid.eGridStyle.FullList_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = MaterialGrid.eGridStyle.FullList_Auto
            .CaptionText = clsEagle.譯句子("Material: ")
        End With

    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        Dim ctlCurControls As Control

        ctlCurControls = ctlAllControl

        ' Code your tooltip setting here
        Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlCurControls.Name)))


        ' Descends only into controls whose exact type is listed in ContainerType, because
        ' Array.IndexOf compares Type objects for equality.
        If Array.IndexOf(clsMDI.ContainerType, ctlCurControls.GetType()) >= 0 Then

            For Each ctlContainer In ctlCurControls.Controls
                sbrScanControl(ctlContainer)
            Next

        End If

        ctlCurControls = Nothing
    End Sub

    Private Sub frmMaterialQuery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            sbrControlSetting()
        End If
        Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        ' Must run before any row photo is displayed, so that the designer's image, not a material
        ' photo, becomes the blank image.
        gBlankImage = fxReadPictureBoxToImage(Me.picItemPhoto)
        With Me.grdMaterial
            ' Every material is loaded, so the Discontinued box can list the discontinued ones; the
            ' first view shows only current materials, matching the unchecked box.
            .FindByDisconMaterial = MaterialGrid.eBoolean.None
            .LoadMaterial()
            .ViewByDisconMaterial = MaterialGrid.eBoolean.No
        End With
        ' Set after the first load, so later cell changes start refreshing the details.
        bNotInitialize = True
        Call sbrToText_MaterialGrid()
        Call sbrVariable()
    End Sub

    Private Sub frmMaterialQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes this form's name from the shared list of open forms.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

#End Region

#Region "Data Grid Related Function"

    Private Sub grdMaterial_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterial.CurrentCellChanged
        If Me.grdMaterial.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            Call sbrToText_MaterialGrid()
            Call sbrVariable()
        End If
    End Sub

    Private Sub grdMaterial_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterial.MouseUp
        ' Clicking the cell that is already current raises no CurrentCellChanged, so MouseUp
        ' refreshes in that case; after a real cell change the flag is True and the details are
        ' already current.
        If bCellChange = False Then
            Call sbrToText_MaterialGrid()
            Call sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdMaterial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterial.Leave
        ' Clears the flag so the first click after focus returns to the grid is not skipped.
        bCellChange = False
    End Sub


#End Region

#Region "Combo Box Related Function"

    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged
        ' Reacts only when the selection is a number and the combo is not loading its list. This
        ' handler does not check bReset, so the reset's change of category to 0 also reloads the
        ' name list.
        If (IsNumeric(fcbCategoryWithMaterial.SelectedValue) And fcbCategoryWithMaterial.NotLoadDataSet) Then
            With dcbMaterialName
                ' The old name text is cleared so that a name from the previous category does not
                ' stay in the filter.
                .ResetText()
                .FindByCategoryID = CInt(fcbCategoryWithMaterial.SelectedValue)
                .DisplayField = DistinctComboBox.eField.MaterialName
                .LoadDistinctData()
            End With
            Call batView_grdMaterial_ByCategoryMaterialDiscon()
            Call sbrToText_MaterialGrid()
            Call sbrVariable()
        End If
    End Sub

    Private Sub dcbMaterialName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbMaterialName.SelectedIndexChanged
        If bReset = False Then
            Call batView_grdMaterial_ByCategoryMaterialDiscon()
            Call sbrToText_MaterialGrid()
        End If
    End Sub

#End Region

#Region "Check Box Related Function"

    Private Sub chkDisconMaterial_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisconMaterial.CheckedChanged
        If bReset = False Then
            Call batView_grdMaterial_ByCategoryMaterialDiscon()
            Call sbrToText_MaterialGrid()
        End If
    End Sub

#End Region

#Region "Text Box Related Function"

    Private Sub txtSearchMaterial_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchMaterialNameNo.TextChanged
        If bReset = False Then
            Call batView_grdMaterial_ByCategoryMaterialDiscon()
            Call sbrToText_MaterialGrid()
        End If
    End Sub

#End Region

#Region "Menu Item Related Function"

    ''' <summary>
    ''' The dialog renames a label; only a non-empty new text is applied. When rbReverse is set, the
    ''' grid's column style is reassigned and every control is translated again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmRenameLabel As New frmChangeLabel
        With frmRenameLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse = True Then
                    Me.grdMaterial.ShowColumn = MaterialGrid.eGridStyle.FullList_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
        End With
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmRenameLabel.Dispose()
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            'Get Help Message from DB to Eagle Class
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
        End With
        frmHelp.Dispose()
    End Sub

#End Region

#Region "Button Related Function"

    Private Sub batView_grdMaterial_ByCategoryMaterialDiscon()
        With Me.grdMaterial
            ' All four filters are sent together, so each handler can call this method no matter
            ' which control changed. CInt turns an empty selection into 0, the value btnReset
            ' sets.
            .ViewByCategoryID = CInt(Me.fcbCategoryWithMaterial.SelectedValue)
            .ViewByItemName = Me.dcbMaterialName.Text
            .ViewByItemNameNo = Me.txtSearchMaterialNameNo.Text
            If Me.chkDisconMaterial.Checked = True Then
                .ViewByDisconMaterial = MaterialGrid.eBoolean.Yes
            Else
                .ViewByDisconMaterial = MaterialGrid.eBoolean.No
            End If
        End With
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' The controls are cleared while the flag is set, and then a single refilter runs at the
        ' end; the details stay blank and are not read again from the grid.
        bReset = True
        Me.chkDisconMaterial.Checked = False
        Me.fcbCategoryWithMaterial.SelectedValue = 0
        Me.dcbMaterialName.ResetText()
        Me.txtSearchMaterialNameNo.ResetText()
        Me.txtMaterialNote.ResetText()

        Me.txtItemFeature.ResetText()
        Me.txtItemSpecification.ResetText()

        Call sbrPutImageToPictureBox(Me.picItemPhoto, gBlankImage)

        ' Reload everything
        Call batView_grdMaterial_ByCategoryMaterialDiscon()
        bReset = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region "Database Related Function"
    Public Sub sbrToText_MaterialGrid()

        With Me.grdMaterial
            ' TransferToVariable copies the grid's current row into its pt and pg properties,
            ' which are then shown in the detail controls.
            .TransferToVariable()
            Me.txtItemFeature.Text = .ptItemFeature
            Me.txtItemSpecification.Text = .ptItemSpecification
            Me.txtMaterialNote.Text = .ptMaterialNote
            Call sbrPutImageToPictureBox(Me.picItemPhoto, .pgItemPhoto)
        End With

    End Sub

    Private Function fxReadPictureBoxToImage(ByVal _PictureBox As PictureBox) As Byte()
        If _PictureBox.Image Is Nothing Then
            ' When the box has no image, the value returned is whatever gBlankImage holds at that
            ' time.
            Return gBlankImage
        Else
            Dim MS As New MemoryStream
            _PictureBox.Image.Save(MS, _PictureBox.Image.RawFormat)
            Return MS.GetBuffer
        End If

    End Function

    Private Sub sbrPutImageToPictureBox(ByVal _PictureBox As PictureBox, ByVal _Image() As Byte)

        Dim MS As MemoryStream
        ' A missing or zero-length photo is replaced by the blank image.
        If _Image Is Nothing Then
            _Image = gBlankImage
        ElseIf _Image.Length = 0 Then
            _Image = gBlankImage
        End If
        ' The stream is not closed, because Image.FromStream needs its stream open for as long as
        ' the image is in use.
        MS = New MemoryStream(_Image)

        Dim oldImage As System.Drawing.Image = _PictureBox.Image
        _PictureBox.Image = System.Drawing.Image.FromStream(MS)
        ' The old image is disposed only after the new one is assigned, so the picture box never
        ' shows a disposed image.
        If oldImage IsNot Nothing Then oldImage.Dispose()

    End Sub

#End Region

End Class
