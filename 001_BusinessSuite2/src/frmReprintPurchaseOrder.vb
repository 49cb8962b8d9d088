' Lets the user pick an already printed purchase order and clear its printed flag so that it can
' be printed again. On load the form configures the data helpers, loads both combo boxes, sets
' tooltips and translations, and works out the expected purchase number length. The supplier combo
' filters the purchase number combo. Typing a full purchase number selects its supplier and then
' reselects the order. Every selection path ends in sbrDataGuard, which enables the reprint button
' only while a real order is selected.
Imports NebulaClassLibrary.NebulaClass
Imports System.Data.SqlClient
Imports System.Windows.Forms.MenuItem
Imports System.Windows.Forms.Form
Imports System.Reflection
Imports BusinessSuite2.mdiBusinessSuite2

Public Class frmReprintPurchaseOrder
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Instruction ID found by the last keyboard lookup in fcbPurchaseNo_KeyUp.
    ''' </summary>
    Private iLastPurchaseInstID As Integer
    Private bNotInitialize As Boolean 'true if it is not in initilize state

    Dim mbrOkCancel As MsgBoxResult
    ''' <summary>
    ''' These fields serve as loop variables in the recursive tooltip scan, so every nesting level
    ''' reuses ctlContainer; each For Each keeps its own enumerator, so the outer loops still
    ''' continue correctly.
    ''' </summary>
    Private ctlForm, ctlContainer As Control
    Private sFirstPurchaseNo As String
    Private iPrefixLen As Integer
    Private iDigitLen As Integer
    ''' <summary>
    ''' Full length of a purchase number; the KeyUp lookup runs only when the typed text has exactly
    ''' this length.
    ''' </summary>
    Private iPurchaseNoLen As Integer
    Dim MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()
        'Debugger
        If DESIGN Then
            ' Shows the current selections in the title bar only when DESIGN is set.
            Text = "PurInstID:" & CStr(fcbPurchaseNo.SelectedValue) & "  SupID:" & CInt(fcbSupplierWithPurchase.SelectedValue) & "   Org:" & ORGANIZATION_ID
        End If
    End Sub

    Private Sub sbrApplyConfig()
        With clsEagle
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            .Translate = TRANSLATE_DATASET
        End With
        With clsMDI
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = HELPTIP_DATASET
        End With
        ' Both combos list only records flagged as printed (FindByPrint Yes) for the current
        ' organization.
        With fcbSupplierWithPurchase
            .DisplayField = FieldComboBox.eField.SupplierWithPurchase
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.Yes
            .DisplayField = FieldComboBox.eField.SupplierWithPurchase
            .LoadDataSet()
        End With
        With fcbPurchaseNo
            .DisplayField = FieldComboBox.eField.PurchaseNo
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.Yes
            ' The purchase number list is further limited to the start and end dates of
            ' DATA_PERIOD.
            .FindFromDate = clsNebula.取時期之開始日(DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.PurchaseNo
            .LoadDataSet()
        End With
    End Sub
    Private Sub sbrControlSetting()    'pre-requisite
        'PURPOSE: 1. Set tip text for all controls
        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl
            ' The tooltip text comes from a help lookup keyed by this form's name and the
            ' control's name, and is passed through clsEagle's translation.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Name, .Name)))

            ' Recurses only into controls whose type appears in clsMDI.ContainerType, so children
            ' of other controls get no tooltip.
            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With


    End Sub
    Private Sub sbrApplyInitialize()    'prerequisite - setting
        With clsEagle

            .讀自動號碼("Purchase No", ORGANIZATION_ID)

            If Not .pbDataRead Then
                'Use Smart Guess            
                sFirstPurchaseNo = "P" & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "000001"
            Else
                sFirstPurchaseNo = .psFirstNo
            End If

            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength

            ' The 2 is the padded organization code between prefix and digits; for a prefix of 1
            ' and 6 digits the length is 1+2+6 = 9, which matches "P03000001".
            iPurchaseNoLen = .piPrefixLength + 2 + .piDigitLength
        End With
    End Sub
    Private Sub frmResetPurchaseOrderLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyConfig()

        'Control Init
        If SHOW_TOOL_TIP Then sbrControlSetting()

        '20080104 - translate all control
        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)


        sbrApplyInitialize()

        ' -1 means no supplier filter, so every printed order is listed at start.
        fcbPurchaseNo.ViewBySupplierID = -1
        bNotInitialize = True

        ''''' 禁制 Control (Disable data) Lock Unlock
        sbrDataGuard()

        'debug
        sbrVariable()
    End Sub
    Private Sub frmReprintPurchaseOrder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Drops this form from the MDI's open-form list so that it can be opened again.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Name)
    End Sub

    Private Sub fcbSupplierName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSupplierWithPurchase.SelectedIndexChanged

        ' Acts only on a numeric value while NotLoadDataSet is true.
        If IsNumeric(fcbSupplierWithPurchase.SelectedValue) And fcbSupplierWithPurchase.NotLoadDataSet Then

            '=====================================================
            '20080329
            '==>由原來的 SerialCode 依次選每個少一個號碼,轉為TWO WAY

            If CInt(fcbSupplierWithPurchase.SelectedValue) = 0 Then
                ' Supplier 0 maps to -1, which removes the supplier filter.
                fcbPurchaseNo.ViewBySupplierID = -1
            Else
                fcbPurchaseNo.ViewBySupplierID = CInt(fcbSupplierWithPurchase.SelectedValue)
            End If
            ' Clears the order selection so that an order from another supplier cannot stay
            ' selected.
            fcbPurchaseNo.SelectedValue = 0

            '=====================================================

            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub fcbPurchaseNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbPurchaseNo.SelectedIndexChanged

        If IsNumeric(fcbPurchaseNo.SelectedValue) And fcbPurchaseNo.NotLoadDataSet Then

            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub fcbPurchaseNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbPurchaseNo.KeyUp
        '===============================================================================
        'PURPOSE: 1. Sync SupplierID with search by keyboard
        '         2. Moved from PurchaseNo_SelectedClickChanged because include Procedure temp. 
        '               disabled the search by mouse
        '===============================================================================

        If Trim(fcbPurchaseNo.Text).Length <> iPurchaseNoLen Then Exit Sub


        ' Runs only once the trimmed text reaches iPurchaseNoLen characters, so partial typing
        ' triggers no database lookup.
        iLastPurchaseInstID = clsEagle.取證(EagleClass.eTable.PURCHASEORDERINSTRUCTION, _
                                        fcbPurchaseNo.Text, "", 0, 0, 0, 0, #1/1/2000#)


        clsEagle.讀採購訂單指示(iLastPurchaseInstID)
        If Not clsEagle.pbPurchaseInstPrint Then fcbPurchaseNo.SelectedValue = 0


        ' Resetting to 0 first makes the next assignment a real change, so the supplier handler
        ' runs and reapplies the filter even when the supplier is the same.
        fcbSupplierWithPurchase.SelectedValue = 0
        fcbSupplierWithPurchase.SelectedValue = clsEagle.piSupplierID
        ' Must follow the supplier assignment, because the supplier handler resets the order
        ' selection to 0.
        fcbPurchaseNo.SelectedValue = iLastPurchaseInstID
        'Control Refresh
        sbrDataGuard()
        sbrVariable()
    End Sub


    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmLabel As New frmChangeLabel

        With frmLabel
            'Bug 20040915, could be missing after Activity add
            .rfrmScannedForm = Me
            ' Modal, so the rs* results are read only after the user closes the dialog.
            .ShowDialog()
            If .rsNewText <> "" Then

                'for those control that variable in more than one form, and MDI.Tran dataset can not catch up
                '20090520
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                'newly added , after translate the form
                clsEagle.Translate = TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelpBox As New frmHelp
        With frmHelpBox
            clsEagle.讀幫助(Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            'only frmPurchaseOrderInstForm added
            With .lstStatus.Items
            End With

            .ShowDialog()

            .Dispose()
        End With
    End Sub

    Private Sub btnAllowRePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllowRePrint.Click
        ' The message is assembled from translated pieces around the raw purchase number text.
        mbrOkCancel = (MsgBox(clsEagle.譯句子("PO # '") & fcbPurchaseNo.Text & clsEagle.譯句子("' will allow to Re-Print!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Reprint Purchase Order")))

        If mbrOkCancel = MsgBoxResult.Ok Then
            With fcbPurchaseNo
                ' Passes False as the printed state for the selected instruction ID with ePOP.ALL.
                clsEagle.更採購訂單指示_已列印(.SelectedValue, False, EagleClass.ePOP.ALL)

                'After Reprint the purchaseOrder, the item is not show in the deadline time
                .DisplayField = FieldComboBox.eField.PurchaseNo

                ' The reload drops the order from the list, because the list holds only printed
                ' orders.
                .LoadDataSet()

                ' The supplier filter is applied again after the reload, using the same 0-to-(-1)
                ' mapping as the supplier handler.
                If CInt(fcbSupplierWithPurchase.SelectedValue) = 0 Then
                    .ViewBySupplierID = -1
                Else
                    .ViewBySupplierID = CInt(fcbSupplierWithPurchase.SelectedValue)
                End If
            End With

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub


    Private Sub sbrDataGuard()

        ' A selected value of 0 or -1, or no selection at all, disables the reprint button.
        If CInt(fcbPurchaseNo.SelectedValue) > 0 Then
            btnAllowRePrint.Enabled = True
        Else
            btnAllowRePrint.Enabled = False
        End If

    End Sub
End Class
