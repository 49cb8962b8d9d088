' A product lookup form that filters the product grid and shows the selected product's feature,
' specification, note and photo. Load sets up helper objects and the filter combos from shared
' settings on mdiBusinessSuite2, then loads every product into the grid. Each filter control
' passes its value to the grid through batView_grdProduct_ByCategoryProductDiscon and then
' refreshes the detail boxes through sbrToText_ProductGrid. Three flags control which events act:
' bNotInitialize, bCellChange and bReset. The photo captured at load is shown for any product
' without one.
Imports NebulaClassLibrary

Public Class frmProductQuery
   Inherits System.Windows.Forms.Form

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    Private clsMDI As New clsMDIClass
    Private MDI As New mdiBusinessSuite2

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Stays False until Load has filled the grid, so cell changes raised while the grid is filling
    ''' do not read detail values.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Set when a cell change has already refreshed the details, so the MouseUp that follows skips
    ''' a second refresh; it is cleared after every refresh, mouse-up and grid leave.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True only while btnReset_Click runs, so the change events raised by clearing each filter
    ''' control return early instead of refiltering once per control.
    ''' </summary>
    Private bReset As Boolean

    Private ctlForm As Control
    Private ctlContainer As Control

    ''' <summary>
    ''' Bytes of the picture box image as it was at load, before any product photo replaced it.
    ''' </summary>
    Private gBlankImage As Byte()

    ''' <summary>
    ''' Runs only in design mode and puts the selected category value in the title, for example
    ''' "Cat: 5".
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Cat: " & CInt(Me.fcbCategoryWithProduct.SelectedValue)
        End If
    End Sub

    ''' <summary>
    ''' Must run before the filter controls are used, because both combos load their data here from
    ''' these settings.
    ''' </summary>
    Private Sub sbrApplyConfig()


        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With

        With Me.clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

        ' The organization and item-group filters are set before LoadDataSet so the category list
        ' is loaded with them.
        With Me.fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With Me.dcbProductName
            .DisplayField = DistinctComboBox.eField.ProductName
            .LoadDistinctData()
        End With

        ' The grid only gets its organization filter and column style here; its data is loaded in
        ' the Load handler.
        With Me.grdProduct

            .ShowColumn = ProductGrid.eGridStyle.FullList_Auto

            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = ProductGrid.eGridStyle.FullList_Auto

            .CaptionText = clsEagle.譯句子("Product: ")
        End With

    End Sub

    Private Sub sbrControlSetting()

        '/// Set Tooltip to Control 
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next ctlForm

    End Sub

    ''' <summary>
    ''' Sets each control's tooltip from help text looked up by form name and control name, and
    ''' recurses into controls whose type is listed in clsMDI.ContainerType so nested controls also
    ''' get tooltips.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl

            '/// Control Others
            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(Me.clsMDI.載幫助(Me.Name, .Name)))

            '/// Control Container
            If Array.IndexOf(Me.clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next ctlContainer
            End If

        End With

    End Sub

    Private Sub frmProductQuery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        Me.clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' Captured before sbrToText_ProductGrid first replaces the picture, so it holds the form's
        ' own starting image.
        gBlankImage = Me.fxReadPictureBoxToImage(Me.picItemPhoto)

        With Me.grdProduct
            ' Every product is loaded, so the checkbox can list the discontinued ones; the first
            ' view lists only non-discontinued products, matching the checkbox starting unchecked.
            .FindByDisconProduct = ProductGrid.eBoolean.None
            .LoadProduct()
            .ViewByDisconProduct = ProductGrid.eBoolean.No
        End With

        ' Set only after LoadProduct, so grid cell-change events raised during loading are
        ' ignored.
        Me.bNotInitialize = True

        Me.sbrToText_ProductGrid()

        sbrVariable()

    End Sub

    Private Sub frmProductQuery_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub grdProduct_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProduct.CurrentCellChanged

        ' Both conditions must hold: the grid is not loading its data and the form has finished
        ' loading.
        If Me.grdProduct.NotLoadDataSet And Me.bNotInitialize Then
            Me.bCellChange = True

            Me.sbrToText_ProductGrid()

            sbrVariable()
        End If


    End Sub

    ''' <summary>
    ''' Refreshes the details when a click leaves the current cell unchanged, such as clicking the
    ''' same row again. When CurrentCellChanged has already refreshed, it only clears the flag.
    ''' </summary>
    Private Sub grdProduct_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProduct.MouseUp

        If Not Me.bCellChange Then

            Me.sbrToText_ProductGrid()

            sbrVariable()

        End If

        Me.bCellChange = False

    End Sub

    Private Sub grdProduct_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdProduct.Leave
        Me.bCellChange = False
    End Sub

    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged
        ' Runs only for a numeric selected value while the combo is not loading. It reloads the
        ' product-name list for that category before applying all the filters to the grid.
        If IsNumeric(Me.fcbCategoryWithProduct.SelectedValue) And Me.fcbCategoryWithProduct.NotLoadDataSet Then
            With Me.dcbProductName
                .ResetText()
                .FindByCategoryID = CInt(Me.fcbCategoryWithProduct.SelectedValue)
                .DisplayField = DistinctComboBox.eField.ProductName
                .LoadDistinctData()
            End With
            Me.batView_grdProduct_ByCategoryProductDiscon()
            Me.sbrToText_ProductGrid()
            sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' The product-name, discontinued and search handlers share one path: apply every filter
    ''' together, then refresh the details.
    ''' </summary>
    Private Sub dcbProductName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbProductName.SelectedIndexChanged
        If Me.bReset Then Exit Sub
        Me.batView_grdProduct_ByCategoryProductDiscon()
        Me.sbrToText_ProductGrid()
    End Sub

    Private Sub chkDisconProduct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisconProduct.CheckedChanged
        If Me.bReset Then Exit Sub
        Me.batView_grdProduct_ByCategoryProductDiscon()
        Me.sbrToText_ProductGrid()
    End Sub

    Private Sub txtSearchProduct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchProductNameNo.TextChanged
        If Me.bReset Then Exit Sub
        Me.batView_grdProduct_ByCategoryProductDiscon()
        Me.sbrToText_ProductGrid()
    End Sub

    ''' <summary>
    ''' Opens the label editor modally. When it returns new text, the affected controls are
    ''' relabelled. When rbReverse is set, the grid columns are rebuilt and the whole form is
    ''' translated again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim ofrmChangeLabel As New frmChangeLabel
        With ofrmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then

                Me.clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                Me.clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET

                If .rbReverse Then
                    Me.grdProduct.ShowColumn = ProductGrid.eGridStyle.FullList_Auto
                    Me.clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If

            End If
        End With
        ofrmChangeLabel.Dispose()

    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim ffrmHelp As New frmHelp
        With ffrmHelp
            ' Loads this form's help title and note into clsEagle, which the help dialog then
            ' displays.
            Me.clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = Me.clsEagle.psHelpTipTitle
            .txtHelpNote.Text = Me.clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
        End With
        ffrmHelp.Dispose()
    End Sub

    ''' <summary>
    ''' Applies all four filters at once, so changing one control keeps the others in effect. An
    ''' empty category selection becomes 0 through CInt. The checkbox maps checked to Yes and
    ''' unchecked to No.
    ''' </summary>
    Private Sub batView_grdProduct_ByCategoryProductDiscon()
        With Me.grdProduct
            .ViewByCategoryID = CInt(Me.fcbCategoryWithProduct.SelectedValue)
            .ViewByItemName = Me.dcbProductName.Text
            .ViewByItemNameNo = Me.txtSearchProductNameNo.Text

            If Me.chkDisconProduct.Checked Then
                .ViewByDisconProduct = ProductGrid.eBoolean.Yes
            Else
                .ViewByDisconProduct = ProductGrid.eBoolean.No
            End If
        End With
    End Sub


    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click

        ' Setting the flag first stops each control cleared below from triggering its own
        ' refilter.
        Me.bReset = True

        Me.chkDisconProduct.Checked = False
        Me.fcbCategoryWithProduct.SelectedValue = 0
        Me.dcbProductName.ResetText()
        Me.txtSearchProductNameNo.ResetText()
        Me.txtProductNote.ResetText()
        Me.txtItemFeature.ResetText()
        Me.txtItemSpecification.ResetText()
        ' The detail boxes and photo are cleared directly rather than read from the grid.
        Me.sbrPutImageToPictureBox(Me.picItemPhoto, gBlankImage)

        ' Applies the cleared filters once, after every control has been reset.
        Me.batView_grdProduct_ByCategoryProductDiscon()

        Me.bReset = False

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#Region " Common Function "

    ''' <summary>
    ''' TransferToVariable copies the grid's current row into its pt and pg properties, which are
    ''' then copied into the text boxes and the picture box.
    ''' </summary>
    Private Sub sbrToText_ProductGrid()
        With Me.grdProduct
            .TransferToVariable()
            Me.txtItemFeature.Text = .ptItemFeature
            Me.txtItemSpecification.Text = .ptItemSpecification
            Me.txtProductNote.Text = .ptProductNote
            Me.sbrPutImageToPictureBox(Me.picItemPhoto, .pgItemPhoto)
        End With

        Me.bCellChange = False

    End Sub

    ''' <summary>
    ''' Saves the image in its own RawFormat into a memory stream and returns that stream's buffer.
    ''' With no image it returns gBlankImage unchanged.
    ''' </summary>
    Private Function fxReadPictureBoxToImage(ByVal _PictureBox As PictureBox) As Byte()

        If _PictureBox.Image Is Nothing Then Return gBlankImage

        Dim pmemoryMemoryStream As System.IO.MemoryStream

        pmemoryMemoryStream = New System.IO.MemoryStream

        _PictureBox.Image.Save(pmemoryMemoryStream, _PictureBox.Image.RawFormat)

        Return pmemoryMemoryStream.GetBuffer

    End Function

    Private Sub sbrPutImageToPictureBox(ByVal _PictureBox As PictureBox, ByVal _Image As Byte())

        ' A Nothing or zero-length photo both fall back to the blank image, so a product without a
        ' photo clears the picture box.
        If _Image Is Nothing Then
            _Image = gBlankImage
        ElseIf _Image.Length = 0 Then
            _Image = gBlankImage
        End If

        Dim pmemoryMemoryStream As System.IO.MemoryStream

        pmemoryMemoryStream = New System.IO.MemoryStream(_Image)

        Dim pimgOldImage As Image = _PictureBox.Image

        _PictureBox.Image = Image.FromStream(pmemoryMemoryStream)

        ' The old image is disposed only after the new one is assigned, so the picture box never
        ' holds a disposed image.
        If Not pimgOldImage Is Nothing Then pimgOldImage.Dispose()

    End Sub

#End Region

End Class
