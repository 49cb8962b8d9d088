' Lets the user record stock movements for one material at a time: a material grid filtered by
' category, search text and discontinued flag picks the material, and a warehouse grid lists that
' material's in and out records for the data period. Whenever the material changes,
' sbrToText_MaterialGrid sets iMaterialID, batReload_grdWarehouseByMaterial_LastRow reloads the
' warehouse grid from it, and sbrToText_WarehouseGrid copies the selected record into the edit
' fields. The flags bNotInitialize, bToTextSub and bCellChange stop event handlers from running
' during load, during programmatic field filling, or twice for one click. sbrDataGuard then
' enables Add, Correct and Delete from the selected IDs and the quantities, and bDataChanged
' drives the unsaved-changes prompt on closing.
Option Strict Off
Option Explicit On

Imports NebulaClassLibrary
Imports RalleTro

Public Class frmMaterialWarehouse
	Inherits System.Windows.Forms.Form
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClass

    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Material selected in the material grid; zero or less means none, which disables all three
    ''' action buttons and stops edits from counting as changes.
    ''' </summary>
    Private iMaterialID As Integer

    ''' <summary>
    ''' Record shown in the edit fields; zero marks a new, unsaved record (set by btnNext), so only
    ''' Add can be enabled.
    ''' </summary>
    Private iWarehouseID As Integer
	Private yWarehouseDate As Date
    ''' <summary>
    ''' Set by user edits while a material is selected and cleared by every transfer, by btnNext and
    ''' by a successful save; the Closing handler asks before discarding when it is True.
    ''' </summary>
    Private bDataChanged As Boolean

    ''' <summary>
    ''' Stays False until the first warehouse reload in Load, so grid and combo events raised while
    ''' the form is filling its data do nothing.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bDisconCheck As Boolean
    ''' <summary>
    ''' Set by a grid's CurrentCellChanged so the MouseUp that follows the same click skips a second
    ''' refresh; MouseUp and Leave clear it.
    ''' </summary>
    Private bCellChange As Boolean
    Private bReset As Boolean
    ''' <summary>
    ''' True only while the sbrToText routines copy grid values into the fields, so the TextChanged
    ''' and ValueChanged handlers that fire then neither mark data as changed nor run sbrDataGuard.
    ''' </summary>
    Private bToTextSub As Boolean

    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult
    Private ctlForm As System.Windows.Forms.Control
    Private ctlContainer As System.Windows.Forms.Control
    Private MDI As mdiBusinessSuite2 = New mdiBusinessSuite2

    ''' <summary>
    ''' In DESIGN mode only, shows the current category, material, warehouse, employee and
    ''' organization IDs in the title bar for checking state.
    ''' </summary>
    Private Sub sbrVariable()

        If mdiBusinessSuite2.DESIGN Then
            Text = "Cat:" & CStr(fcbCategoryWithMaterial.SelectedValue) & "  Mat:" & iMaterialID & "  WID:" & iWarehouseID & "   Emp:" & mdiBusinessSuite2.EMPLOYEE_ID & "   Org:" & mdiBusinessSuite2.ORGANIZATION_ID
        End If

    End Sub

    ''' <summary>
    ''' Copies the shared connection settings and datasets from mdiBusinessSuite2 into clsEagle and
    ''' clsMDI; Load runs it first because every later data call goes through these objects.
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
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

    End Sub

    ''' <summary>
    ''' Sets the date format and the fixed filters of the combo and both grids: the current
    ''' organization, non-intangible materials, and a warehouse date range built from DATA_PERIOD by
    ''' the two clsNebula calls.
    ''' </summary>
    Private Sub sbrApplyConfig()

        dteWarehouseDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With fcbCategoryWithMaterial
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With grdMaterial
            .ShowColumn = MaterialGrid.eGridStyle.NameNo_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByIntangibleItem = MaterialGrid.eBoolean.No
            .ShowColumn = MaterialGrid.eGridStyle.NameNo_Auto
        End With

        With grdWarehouse
            .ShowColumn = WarehouseGrid.eGridStyle.InOutRecord_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindFromWarehouseDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillWarehouseDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            ' The warehouse grid's FindOrLastRecord property is set to True here.
            .FindOrLastRecord = True
            .ShowColumn = WarehouseGrid.eGridStyle.InOutRecord_Auto
        End With

    End Sub

    Private Sub sbrControlSetting()

        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    ''' <summary>
    ''' Sets a tooltip on the control from the help text found by form name and control name, then
    ''' recurses into any control whose type appears in clsMDI.ContainerType so nested controls get
    ''' tooltips too.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)

        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With

    End Sub

    ''' <summary>
    ''' Order matters: settings and filters come before any load, the material transfer must set
    ''' iMaterialID before the warehouse reload reads it, and bNotInitialize is switched on only
    ''' after that reload so the grid events it raises are ignored.
    ''' </summary>
    Private Sub frmMaterialWarehouse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbrApplyOption()
        sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        grdMaterial.LoadMaterial()
        batView_grdMaterial_ByCategoryMaterialDiscon()
        sbrToText_MaterialGrid()

        'グリッドを再読み込み
        batReload_grdWarehouseByMaterial_LastRow()
        bNotInitialize = True

        sbrToText_WarehouseGrid()
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()

        ' The fields were just filled from the last warehouse row; clicking Next clears them again
        ' so the form opens on a blank new record for the selected material.
        btnNext.PerformClick()
        grdMaterial.Focus()

    End Sub

    ''' <summary>
    ''' With unsaved changes, answering No cancels the close; in every other case the form's name is
    ''' removed from FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmMaterialWarehouse_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Name)
            End If
        Else
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Name)
        End If

    End Sub

    ''' <summary>
    ''' A new material row means the same chain as on load: read the material, reload its warehouse
    ''' records to the last row, show that row, update the buttons, then clear the fields for a new
    ''' entry.
    ''' </summary>
    Private Sub grdMaterial_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterial.CurrentCellChanged

        If grdMaterial.NotLoadDataSet And bNotInitialize Then

            bCellChange = True
            sbrToText_MaterialGrid()

            'グリッドを再読み込み
            batReload_grdWarehouseByMaterial_LastRow()

            sbrToText_WarehouseGrid()
            sbrDataGuard()
            sbrVariable()

            btnNext.PerformClick()

        End If

    End Sub

    ''' <summary>
    ''' Catches clicks that land on the already-current cell, which raise no CurrentCellChanged;
    ''' when the click did change cell, the refresh has already run and is skipped here.
    ''' </summary>
    Private Sub grdMaterial_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterial.MouseUp

        If Not bCellChange Then
            sbrToText_MaterialGrid()

            'グリッドを再読み込み
            batReload_grdWarehouseByMaterial_LastRow()

            sbrToText_WarehouseGrid()
            sbrDataGuard()
            sbrVariable()

            btnNext.PerformClick()

        End If

        bCellChange = False
    End Sub

    ''' <summary>
    ''' Selecting another warehouse row only refills the edit fields and buttons; unlike the
    ''' material grid, Next is not clicked, so the chosen record stays in the fields for Correct or
    ''' Delete.
    ''' </summary>
    Private Sub grdWarehouse_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWarehouse.CurrentCellChanged

        If grdWarehouse.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_WarehouseGrid()
            sbrDataGuard()
            sbrVariable()

        End If

    End Sub

    Private Sub grdWarehouse_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdWarehouse.MouseUp

        If Not bCellChange Then
            sbrToText_WarehouseGrid()
            sbrDataGuard()
            sbrVariable()

        End If

        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clears the pending flag when focus leaves either grid, so a cell change made by keyboard
    ''' does not make the next mouse click be skipped.
    ''' </summary>
    Private Sub grdMaterial_Warehouse_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterial.Leave, grdWarehouse.Leave
         bCellChange = False
    End Sub


    ''' <summary>
    ''' Runs only for changes the user made in the combo after load; a new category reapplies the
    ''' material filter and reloads the warehouse grid for whichever material is then current.
    ''' </summary>
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged

        If fcbCategoryWithMaterial.NotSystemChange And bNotInitialize Then

            batView_grdMaterial_ByCategoryMaterialDiscon()
            sbrToText_MaterialGrid()

            'グリッドを再読み込み
            batReload_grdWarehouseByMaterial_LastRow()

            sbrToText_WarehouseGrid()
            sbrDataGuard()
            sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Unlike the other refresh handlers, this one has no bNotInitialize check.
    ''' </summary>
    Private Sub chkDiscon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisconMaterial.CheckedChanged

        bDisconCheck = True
        batView_grdMaterial_ByCategoryMaterialDiscon()
        sbrToText_MaterialGrid()

        'グリッドを再読み込み
        batReload_grdWarehouseByMaterial_LastRow()

        sbrToText_WarehouseGrid()
        bDisconCheck = False

        sbrDataGuard()
        sbrVariable()

    End Sub

    ''' <summary>
    ''' A locked reference is left untouched by sbrToText_WarehouseGrid, so the same reference
    ''' number can be reused across several entries.
    ''' </summary>
    Private Sub chkLockReferenceNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLockReferenceNo.CheckedChanged

        If chkLockReferenceNo.Checked Then
            txtWarehouseReference.ReadOnly = True
        Else
            txtWarehouseReference.ReadOnly = False
        End If

    End Sub

    ''' <summary>
    ''' Every keystroke refilters the material grid and reloads the warehouse records of the
    ''' resulting current material.
    ''' </summary>
    Private Sub txtSearchMaterial_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchMaterialNameNo.TextChanged

        batView_grdMaterial_ByCategoryMaterialDiscon()
        sbrToText_MaterialGrid()

        'グリッドを再読み込み
        batReload_grdWarehouseByMaterial_LastRow()

        sbrToText_WarehouseGrid()
        sbrDataGuard()
        sbrVariable()
    End Sub

    ''' <summary>
    ''' Keeps the buttons in step with the quantities as the user types, but not while the fields
    ''' are being filled programmatically.
    ''' </summary>
    Private Sub numMaterialQuantity_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles numMaterialIn.TextChanged, numMaterialOut.TextChanged

        If bNotInitialize And Not bToTextSub Then
            sbrDataGuard()
        End If

    End Sub

    ''' <summary>
    ''' Only shows error icons on the labels and never sets e.Cancel, so focus still moves on;
    ''' exactly one of the two quantities must be above zero, e.g. In 5 and Out 0 clears both icons
    ''' while 5 and 3 flags the box being validated.
    ''' </summary>
    Private Sub numMaterialInOut_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles numMaterialIn.Validating, numMaterialOut.Validating

        With clsEagle
            If numMaterialIn.NotError And numMaterialOut.NotError Then
                If CDec(numMaterialIn.Text) = 0 And CDec(numMaterialOut.Text) = 0 Then
                    If CType(sender, NumberBox).Name = "numMaterialIn" Then
                        ErrorProvider1.SetError(lblMaterialIn, "Both Material In and Out Quantity MUST NOT zero.")
                    Else
                        ErrorProvider1.SetError(lblMaterialOut, "Both Material In and Out Quantity MUST NOT zero.")
                    End If
                ElseIf CDec(numMaterialIn.Text) > 0 And CDec(numMaterialOut.Text) > 0 Then
                    If CType(sender, NumberBox).Name = "numMaterialIn" Then
                        ErrorProvider1.SetError(lblMaterialIn, "Please provide either Material In and Out Quantity.")
                    Else
                        ErrorProvider1.SetError(lblMaterialOut, "Please provide either Material In and Out Quantity.")
                    End If
                Else
                    ErrorProvider1.SetError(lblMaterialIn, "")
                    ErrorProvider1.SetError(lblMaterialOut, "")
                End If
            Else
                If numMaterialIn.IsError Then
                    ErrorProvider1.SetError(lblMaterialIn, "Material In Quantity should not blank or negative.")
                End If
                If numMaterialOut.IsError Then
                    ErrorProvider1.SetError(lblMaterialOut, "Material Out Quantity should not blank or negative.")
                End If
            End If
        End With


    End Sub

    ''' <summary>
    ''' Reformats the box that lost focus to FORMAT_MATERIAL_QUANTITY; that text change also reaches
    ''' numMaterialQuantity_TextChanged and so sbrDataGuard.
    ''' </summary>
    Private Sub numMaterialInOut_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numMaterialIn.Validated, numMaterialOut.Validated

        If CType(sender, NumberBox).Name = "numMaterialIn" Then
            If numMaterialIn.IsNumber Then
                numMaterialIn.Text = Format(CDec(numMaterialIn.Text), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
            End If
        Else
            If numMaterialOut.IsNumber Then
                numMaterialOut.Text = Format(CDec(numMaterialOut.Text), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
            End If
        End If
        ' Any validated quantity counts as an edit once a material is selected, even if the value
        ' did not change.
        If iMaterialID > 0 Then bDataChanged = True

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if wired up elsewhere.
    ''' </summary>
    Private Sub numMaterialIn_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If numMaterialIn.IsNumber Then
            numMaterialIn.Text = Format(CDec(numMaterialIn.Text), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
        End If

    End Sub

    Private Sub numMaterialOut_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If numMaterialOut.IsNumber Then
            numMaterialOut.Text = Format(CDec(numMaterialOut.Text), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
        End If

    End Sub

    Private Sub dteWarehouseDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteWarehouseDate.ValueChanged

        If bNotInitialize And Not bToTextSub And iMaterialID > 0 Then
            bDataChanged = True
            sbrDataGuard()
        End If

    End Sub

    ''' <summary>
    ''' Note and reference edits only mark the record as changed; they do not affect which buttons
    ''' are enabled.
    ''' </summary>
    Private Sub Particular_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWarehouseNote.TextChanged, txtWarehouseReference.TextChanged
        If bNotInitialize And Not bToTextSub And iMaterialID > 0 Then
            bDataChanged = True
        End If

    End Sub

    ''' <summary>
    ''' After the label dialog returns non-empty text, the affected controls are retranslated and
    ''' clsEagle is pointed at the refreshed translation dataset; in reverse mode the grid columns
    ''' are rebuilt and the whole form is translated again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then

                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    grdWarehouse.ShowColumn = WarehouseGrid.eGridStyle.InOutRecord_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If

            End If
            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' The help title and note come from clsEagle after 讀幫助 with the form name; the panel shows the
    ''' warehouse record's material name, or the material grid's name when the warehouse grid has
    ''' none.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            clsEagle.讀幫助(Name, Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                If grdWarehouse.psMaterialNameNo = "" Then
                    .Text = grdMaterial.psItemNameNo
                Else
                    .Text = grdWarehouse.psMaterialNameNo
                End If
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Pushes the category, search text and discontinued choice into the material grid's view
    ''' filter; callers then read the new current row with sbrToText_MaterialGrid.
    ''' </summary>
    Private Sub batView_grdMaterial_ByCategoryMaterialDiscon()

        With grdMaterial
            .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
            .ViewByItemNameNo = txtSearchMaterialNameNo.Text
            If chkDisconMaterial.Checked Then
                .ViewByDisconMaterial = MaterialGrid.eBoolean.Yes
            Else
                .ViewByDisconMaterial = MaterialGrid.eBoolean.No
            End If
        End With

    End Sub

    ''' <summary>
    ''' With no material selected the grid is searched for material ID -1 instead of iMaterialID,
    ''' and after loading the cursor goes to the last row, e.g. 5 rows puts CurrentRowIndex at 4.
    ''' </summary>
    Private Sub batReload_grdWarehouseByMaterial_LastRow()
        With grdWarehouse
            '// Define Find Parameter
            If iMaterialID <= 0 Then
                .FindByMaterialID = -1
            Else
                .FindByMaterialID = iMaterialID
            End If

            .LoadWarehouse()
            '// Move to Last Cell
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
        End With

    End Sub

    ''' <summary>
    ''' Prepares a new record: iWarehouseID 0 makes sbrDataGuard allow only Add, the date becomes
    ''' today, both quantities become a formatted 0 and old error icons are cleared.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        iWarehouseID = 0
        dteWarehouseDate.Value = Today
        ' Clears the reference even when chkLockReferenceNo is checked.
        txtWarehouseReference.ResetText()
        numMaterialIn.Text = Format(0, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
        numMaterialOut.Text = Format(0, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
        txtWarehouseNote.ResetText()
        bDataChanged = False
        ErrorProvider1.SetError(lblMaterialIn, "")
        ErrorProvider1.SetError(lblMaterialOut, "")

        sbrDataGuard()
        grdMaterial.Focus()
    End Sub

    ''' <summary>
    ''' Saves the fields as a new record for the current material and employee, then refreshes the
    ''' stock, reloads the grid to its last row and shows that row.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        With clsEagle

            ' And binds tighter than Or, so an Out quantity is checked against stock only when
            ' negative stock is not allowed; e.g. stock 10 accepts Out 10 but rejects Out 12, and
            ' Out 0 always passes.
            If mdiBusinessSuite2.ALLOW_NEGATIVE_MATERIAL_STOCK Or CDec(numMaterialOut.Text) = 0 Or CDec(numMaterialOut.Text) > 0 And CDec(numMaterialOut.Text) <= .算材料庫存(iMaterialID) Then
                .增材料倉庫(iMaterialID, mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID, dteWarehouseDate.Value.Date, numMaterialIn.Text, numMaterialOut.Text, txtWarehouseReference.Text, txtWarehouseNote.Text, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    numMaterialStock.Text = Format(.算材料庫存(iMaterialID), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)

                    'グリッドを再読み込み
                    batReload_grdWarehouseByMaterial_LastRow()

                    sbrToText_WarehouseGrid()
                    bDataChanged = False
                    sbrDataGuard()

                    grdMaterial.Focus()
                End If
            Else
                MsgBox(.譯句子("Material Out Quantity ") & Format(CDec(numMaterialOut.Text), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY) & .譯句子(" is greater than present stock quantity."), MsgBoxStyle.OkOnly, .譯句子("Add Material Warehouse"))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Records with a receive or buy ID cannot be corrected here; the others are rewritten under
    ''' iWarehouseID from the current fields.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click

        With clsEagle
            If grdWarehouse.piReceiveID <= 0 And grdWarehouse.piBuyID <= 0 Then
                ' New stock = (new In − old In) + (old Out − new Out) + current stock; e.g. stock
                ' 10, old In 5 cut to In 2 gives 7 and passes, while stock 2 gives −1 and is
                ' refused unless negative stock is allowed.
                If mdiBusinessSuite2.ALLOW_NEGATIVE_MATERIAL_STOCK Or CDec(numMaterialIn.Text) - grdWarehouse.pdMaterialIn + (grdWarehouse.pdMaterialOut - CDec(numMaterialOut.Text)) + .算材料庫存(iMaterialID) >= 0 Then
                    .改材料倉庫(iWarehouseID, mdiBusinessSuite2.EMPLOYEE_ID, dteWarehouseDate.Value.Date, numMaterialIn.Text, numMaterialOut.Text, txtWarehouseReference.Text, txtWarehouseNote.Text, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        numMaterialStock.Text = Format(clsEagle.算材料庫存(iMaterialID), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)

                        'グリッドを再読み込み
                        batReload_grdWarehouseByMaterial_LastRow()

                        sbrToText_WarehouseGrid()
                        bDataChanged = False
                        sbrDataGuard()
                        grdMaterial.Focus()
                    End If
                Else
                    MsgBox(.譯句子("Change of Quantity will cause negetive stock balance."), MsgBoxStyle.OkOnly, .譯句子("Correct Material Warehouse"))
                End If
            Else
                MsgBox(.譯句子("Warehouse Date ") & grdWarehouse.pyWarehouseDate & .譯句子(" with Reference No. '") & grdWarehouse.psWarehouseReference & .譯句子("' was created from Material Receive or Material Buying, correction might cause data unmatch."), MsgBoxStyle.OkOnly, .譯句子("Correct Material Warehouse"))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same receive/buy rule as Correct; deletion also needs the user's OK, and removing an In
    ''' quantity must not leave stock below zero.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        With clsEagle
            If grdWarehouse.piReceiveID <= 0 And grdWarehouse.piBuyID <= 0 Then
                ' E.g. deleting a record with In 8 when stock is 5 is refused, since the stock
                ' would become −3.
                If mdiBusinessSuite2.ALLOW_NEGATIVE_MATERIAL_STOCK Or grdWarehouse.pdMaterialIn <= .算材料庫存(iMaterialID) Then
                    mbrOkCancel = MsgBox(.譯句子("Warehouse Date ") & grdWarehouse.pyWarehouseDate & .譯句子("with Reference No. '") & grdWarehouse.psWarehouseReference & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Material Warehouse"))
                    If mbrOkCancel = MsgBoxResult.Ok Then
                        .刪材料倉庫(iWarehouseID, EagleClass.ePOP.ALL)
                        If .pbSuccess Then
                            numMaterialStock.Text = Format(clsEagle.算材料庫存(iMaterialID), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)

                            'グリッドを再読み込み
                            batReload_grdWarehouseByMaterial_LastRow()
                            sbrToText_WarehouseGrid()
                            bDataChanged = False
                            sbrDataGuard()
                            grdMaterial.Focus()

                        End If

                    End If
                Else
                    MsgBox(.譯句子("Delete Material In Quantity ") & Format(grdWarehouse.pdMaterialIn, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY) & .譯句子(" will cause negetive stock balance."), MsgBoxStyle.OkOnly, .譯句子("Delete Material Warehouse"))
                End If
            Else
                MsgBox(.譯句子("Warehouse Date ") & grdWarehouse.pyWarehouseDate & .譯句子(" with Reference No. '") & grdWarehouse.psWarehouseReference & .譯句子("' was created from Material Receive or Material Buying, correction might cause data unmatch."), MsgBoxStyle.OkOnly, .譯句子("Correct Material Warehouse"))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Opens the material editor as a modal dialog; only if it reports a change are the materials
    ''' reloaded and the category and search filters reapplied before the usual refresh chain.
    ''' </summary>
    Private Sub btnEditMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditMaterial.Click

        Dim frmBasicItem As New frmBasicItem
        With frmBasicItem
            .Icon = Me.Icon
            .reItemType = frmBasicItem.eItemType.Material
            .ShowDialog()
        End With

        If frmBasicItem.rbChanged Then

            With grdMaterial
                .LoadMaterial()
                .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
                .ViewByItemNameNo = txtSearchMaterialNameNo.Text
            End With

            sbrToText_MaterialGrid()

            'グリッドを再読み込み
            batReload_grdWarehouseByMaterial_LastRow()

            sbrToText_WarehouseGrid()
            sbrDataGuard()
            sbrVariable()
            grdMaterial.Focus()

        End If
        frmBasicItem.Dispose()

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the current material row into the grid's variables and from there sets iMaterialID,
    ''' the caption, the stock shown in numMaterialStock and the name and unit panels.
    ''' </summary>
    Private Sub sbrToText_MaterialGrid()

        bToTextSub = True

        With grdMaterial
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Material: ") & .psItemNameNo
            iMaterialID = .piMaterialID
            ' The stock shown is what clsEagle.算材料庫存 returns for the material, the same value Add,
            ' Correct and Delete check against.
            numMaterialStock.Text = Format(clsEagle.算材料庫存(iMaterialID), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
            pnlMaterialNameNo.Text = clsEagle.譯縮寫("Selected Material : ") & .psItemNameNo
            pnlUnit.Text = clsEagle.譯縮寫("Unit : ") & .psUnitSign
        End With

        bDataChanged = False
        bToTextSub = False

    End Sub

    ''' <summary>
    ''' Copies the current warehouse row into the edit fields; bToTextSub stays True throughout, so
    ''' the TextChanged and ValueChanged events these assignments raise are ignored.
    ''' </summary>
    Private Sub sbrToText_WarehouseGrid()

        bToTextSub = True

        With grdWarehouse
            '///  文本領域へ転記する　///
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Warehouse Stock: ") & .psMaterialNameNo
            iWarehouseID = .piWarehouseID
            yWarehouseDate = .pyWarehouseDate
            If Not chkLockReferenceNo.Checked Then txtWarehouseReference.Text = .psWarehouseReference
            numMaterialIn.Text = Format(.pdMaterialIn, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
            numMaterialOut.Text = Format(.pdMaterialOut, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
            txtWarehouseNote.Text = .ptWarehouseNote
            dteWarehouseDate.Value = .pyWarehouseDate

            pnlMaterialNameNo.Text = clsEagle.譯縮寫("Material: ") & .psMaterialNameNo
            pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & .psUnitSign

        End With

        bDataChanged = False
        bToTextSub = False

    End Sub

    ''' <summary>
    ''' True when either quantity is not a number, or both are zero, or both are nonzero; e.g. In 3
    ''' and Out 0 is valid, while 3 and 2 or 0 and 0 are errors.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If numMaterialIn.NotNumber Or numMaterialOut.NotNumber Or numMaterialIn.IsZero And numMaterialOut.IsZero Or numMaterialIn.NotZero And numMaterialOut.NotZero Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Only acts after load and while no transfer is in progress and bReset is False; it never
    ''' changes a button outside those conditions.
    ''' </summary>
    Private Sub sbrDataGuard()

        If Not bToTextSub And Not bReset And bNotInitialize Then
            ' With no material selected, all three buttons are turned off.
            If iMaterialID <= 0 Then
                btnAdd.Enabled = False
                btnCorrect.Enabled = False
                btnDelete.Enabled = False

            ElseIf iWarehouseID > 0 Then
                '既築の場合

                If Not fxDataError() Then
                    btnAdd.Enabled = True
                    btnCorrect.Enabled = True
                Else
                    btnAdd.Enabled = False
                    btnCorrect.Enabled = False
                End If

                btnDelete.Enabled = True

            Else
                '既築以外（新築の場合）

                If Not fxDataError() Then
                    btnAdd.Enabled = True
                Else
                    btnAdd.Enabled = False
                End If

                btnCorrect.Enabled = False
                btnDelete.Enabled = False

            End If

        End If

    End Sub


End Class
