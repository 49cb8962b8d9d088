''' <summary>
''' A dialog where the user narrows by field, then picks a supplier or customer, then picks one
''' quote or offer; the chosen record fixes a source currency and an exchange rate to the caller's
''' target currency. Load reads riToCurID, ryRateAsAt, riHideIdentity and IdentityNo, so the caller
''' sets them before showing the form. After it closes, the caller reads rbSelected, riFromCurID and
''' rmExchangeRate. The three combo boxes cascade: each SelectedIndexChanged handler pushes its
''' value into the next combo's filter and clears that combo. sbrDataGuard and sbrVariable then
''' refresh the OK button and the design-mode caption.
''' </summary>
Public Class frmIdentitySelecter

#Region "Declaration"
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Class-level loop variables for the tooltip scan. The For Each enumerators drive the
    ''' iteration, not these fields, so when the recursion overwrites ctlContainer the outer loop is
    ''' not disturbed.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control

    '-- Input --> Can assign value
    Friend rbSelected As Boolean    'Show Dialog After Set Default Value
    ''' <summary>
    ''' Output: the currency of the selected quote's supplier or offer's customer, or 0 when no
    ''' identity with a positive ID is selected.
    ''' </summary>
    Friend riFromCurID As Integer
    ''' <summary>
    ''' Target currency of every rate lookup, read in Load and on each identity change.
    ''' </summary>
    Friend riToCurID As Integer
    ''' <summary>
    ''' Output rate, always rounded to mdiBusinessSuite2.DECIMAL_EXCHANGE_RATE places before it is
    ''' stored.
    ''' </summary>
    Friend rmExchangeRate As Decimal
    ''' <summary>
    ''' Date passed to every rate lookup together with the two currency IDs.
    ''' </summary>
    Friend ryRateAsAt As Date
    ''' <summary>
    ''' Quote or offer ID kept out of the identity list; it is reapplied after every reload or
    ''' filter change.
    ''' </summary>
    Friend riHideIdentity As Integer

    Private MDI As New mdiBusinessSuite2
#End Region

#Region "Property"
    Enum eIdentityNo
        QuoteNo
        OfferNo
    End Enum

    Private _IdentityNo As eIdentityNo
    ''' <summary>
    ''' The backing field defaults to QuoteNo (enum value 0), but the DisplayMember and ValueMember
    ''' bindings are applied only when this setter runs. sbrApplyConfig and every handler branch on
    ''' _IdentityNo.
    ''' </summary>
    Public Property IdentityNo() As eIdentityNo
        Get
            Return _IdentityNo
        End Get
        Set(ByVal Value As eIdentityNo)
            _IdentityNo = Value

            With fcbIdentityNo

                Select Case Value
                    Case eIdentityNo.QuoteNo
                        .DisplayMember = "QuoteNo"
                        .ValueMember = "QuoteID"
                        .DisplayField = FieldComboBox.eField.QuoteNo
                    Case eIdentityNo.OfferNo
                        .DisplayMember = "OfferNo"
                        .ValueMember = "OfferID"
                        .DisplayField = FieldComboBox.eField.OfferNo
                End Select

            End With

        End Set
    End Property
#End Region

#Region "View"
    ''' <summary>
    ''' Has an effect only when DESIGN is True; it then shows the raw selected master and identity
    ''' values in the caption.
    ''' </summary>
    Private Sub sbrVariable()

        If mdiBusinessSuite2.DESIGN = True Then
            Me.Text = "MasterID: " & CStr(fcbMasterName.SelectedValue) & "  ID No: " & CStr(fcbIdentityNo.SelectedValue)
        End If

    End Sub
#End Region

#Region "Configuration"
    ''' <summary>
    ''' Copies the shared connection and translation settings into both helper instances. Load calls
    ''' it first because every later data call goes through them.
    ''' </summary>
    Private Sub sbrApplyOption()
        '----Application Option -----
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With
        '----MDI Class Option-----
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
    End Sub
    ''' <summary>
    ''' Fills both combo boxes from the current IdentityNo. Filters are set before each LoadDataSet
    ''' so the load uses them.
    ''' </summary>
    Private Sub sbrApplyConfig()

        With fcbFieldWithCompany
            .DisplayField = FieldComboBox.eField.FieldWithCompany

            ' Quotes pair with supplier companies and offers with customer companies, so the field
            ' list is limited to the matching group.
            Select Case _IdentityNo
                Case eIdentityNo.QuoteNo
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
                Case eIdentityNo.OfferNo
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
                Case Else
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
            End Select

            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With fcbIdentityNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID

            Select Case _IdentityNo
                Case eIdentityNo.QuoteNo
                    ' Fills the master combo first. The identity list then loads only unexpired
                    ' quotes, and the hidden ID is applied after the load.
                    sbrLoadSupplierName()
                    .DisplayField = FieldComboBox.eField.QuoteNo
                    .FindByExpired = FieldComboBox.eBoolean.No
                    .DisplayField = FieldComboBox.eField.QuoteNo
                    .LoadDataSet()
                    .HideByQuoteID = riHideIdentity

                Case eIdentityNo.OfferNo
                    ' Same sequence as the quote branch, using customers and offers.
                    sbrLoadCustomerName()
                    .DisplayField = FieldComboBox.eField.OfferNo
                    .FindByExpired = FieldComboBox.eBoolean.No
                    .DisplayField = FieldComboBox.eField.OfferNo
                    .LoadDataSet()
                    .HideByOfferID = riHideIdentity
            End Select
        End With

    End Sub
#End Region

#Region "Tips"
    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls

            sbrScanControl(ctlForm)

        Next

    End Sub
    ''' <summary>
    ''' Gives each control a tooltip from 載幫助, keyed by form name and control name and passed
    ''' through 譯句子. It recurses only into controls whose exact runtime type is listed in
    ''' clsMDI.ContainerType; a subclass of a listed type is not matched.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl

            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then

                For Each ctlContainer In .Controls

                    sbrScanControl(ctlContainer)

                Next ctlContainer

            End If

        End With
    End Sub
#End Region

#Region "Event"
    ''' <summary>
    ''' Order matters: the settings go in before any data load, and the tooltips and translation run
    ''' after the combos exist. The OK guard runs last, once the controls are filled.
    ''' </summary>
    Private Sub frmIdentitySelecter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        bNotInitialize = True

        With clsEagle
            ' No identity is chosen yet, so the rate uses source currency 0. This is the same
            ' lookup as the no-selection branch of the identity handler.
            rmExchangeRate = Math.Round(.算日期之貨幣兌換率(0, riToCurID, ryRateAsAt) _
                , mdiBusinessSuite2.DECIMAL_EXCHANGE_RATE)

            pnlFromCurrency.Text = .譯句子("From: ") & .取字串_依證(EagleClass.eTable.CURRENCY, 0, EagleClass.eGetString.KEY)
            pnlExchangeRate.Text = .譯句子("Rate: ") & Format(rmExchangeRate, mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
        End With

        ' OK starts disabled unless the identity combo already holds a numeric value.
        sbrDataGuard()
        sbrVariable()
        fcbMasterName.Focus()



    End Sub

    ''' <summary>
    ''' The cascade runs only when NotSystemChange is True. sbrDataGuard and sbrVariable run either
    ''' way.
    ''' </summary>
    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCompany.SelectedIndexChanged

        If fcbFieldWithCompany.NotSystemChange = True Then

            With fcbMasterName
                ' Resets the master combo to its first entry before re-filtering it by the new
                ' field.
                If .SelectedIndex > 0 Then
                    .SelectedIndex = 0
                End If
                .ViewByFieldID = CInt(fcbFieldWithCompany.SelectedValue)

                If CInt(fcbFieldWithCompany.SelectedValue) > 0 Then
                    .SelectedValue = 0
                End If
            End With

            With fcbIdentityNo
                Select Case _IdentityNo
                    Case eIdentityNo.QuoteNo
                        ' Identity filter follows whatever master value remains after the reset
                        ' above.
                        .ViewBySupplierID = CInt(fcbMasterName.SelectedValue)
                    Case eIdentityNo.OfferNo
                        .ViewByCustomerID = CInt(fcbMasterName.SelectedValue)
                End Select
                ' Clears the identity choice, so the user must pick again under the new filter.
                .SelectedValue = -1
            End With

        End If

        sbrDataGuard()
        sbrVariable()

    End Sub
    ''' <summary>
    ''' Re-filters the identity list by the chosen supplier or customer, keeps riHideIdentity
    ''' excluded, and clears the identity choice.
    ''' </summary>
    Private Sub fcbMasterName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbMasterName.SelectedIndexChanged

        If fcbMasterName.NotSystemChange = True Then

            With fcbIdentityNo
                Select Case _IdentityNo
                    Case eIdentityNo.QuoteNo
                        .ViewBySupplierID = CInt(fcbMasterName.SelectedValue)
                        .HideByQuoteID = riHideIdentity
                    Case eIdentityNo.OfferNo
                        .ViewByCustomerID = CInt(fcbMasterName.SelectedValue)
                        .HideByOfferID = riHideIdentity
                End Select
                .SelectedValue = -1
            End With

        End If

        sbrDataGuard()
        sbrVariable()
    End Sub

    ''' <summary>
    ''' Recomputes the source currency and the rate from the chosen quote or offer.
    ''' </summary>
    Private Sub fcbIdentityNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbIdentityNo.SelectedIndexChanged
        If fcbIdentityNo.NotSystemChange = True Then

            With clsEagle

                ' CInt turns Nothing into 0, so an empty selection or -1 takes the else branch and
                ' uses source currency 0.
                If CInt(fcbIdentityNo.SelectedValue) > 0 Then

                    Select Case _IdentityNo
                        Case eIdentityNo.QuoteNo

                            ' After loading the quote, its supplier is read from
                            ' clsEagle.piSupplierID, and that supplier's currency becomes the
                            ' source. For example, a quote whose supplier uses currency 3, with
                            ' riToCurID 1, gives the rate for 3→1 on ryRateAsAt.
                            .讀材料報價(CInt(fcbIdentityNo.SelectedValue))

                            riFromCurID = clsEagle.取證_依證(EagleClass.eTable.SUPPLIER, .piSupplierID, 0, EagleClass.eGetInteger.CURRENCY_ID)
                        Case eIdentityNo.OfferNo
                            .讀產品出價(CInt(fcbIdentityNo.SelectedValue))

                            riFromCurID = clsEagle.取證_依證(EagleClass.eTable.CUSTOMER, .piCustomerID, 0, EagleClass.eGetInteger.CURRENCY_ID)

                    End Select

                Else

                    riFromCurID = 0

                End If

                ' Runs for both branches, so clearing the selection also resets the panels to
                ' currency 0.
                rmExchangeRate = Math.Round(.算日期之貨幣兌換率(riFromCurID, riToCurID, ryRateAsAt) _
                    , mdiBusinessSuite2.DECIMAL_EXCHANGE_RATE)

                pnlFromCurrency.Text = .譯句子("From: ") & .取字串_依證(EagleClass.eTable.CURRENCY, riFromCurID, EagleClass.eGetString.KEY)
                pnlExchangeRate.Text = .譯句子("Rate: ") & Format(rmExchangeRate, mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)

            End With

            sbrDataGuard()
            sbrVariable()

        End If

    End Sub


    ''' <summary>
    ''' Reloads the master list with the expired filter matching the checkbox. It then reloads the
    ''' identity list with the same expired setting, reapplies the master filter and the hidden ID,
    ''' and clears the identity choice.
    ''' </summary>
    Private Sub chkCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCheckBox.CheckedChanged

        With fcbIdentityNo

            Select Case _IdentityNo
                Case eIdentityNo.QuoteNo
                    sbrLoadSupplierName()
                Case eIdentityNo.OfferNo
                    sbrLoadCustomerName()
            End Select

            ' The two branches differ only in FindByExpired: unchecked lists unexpired records
            ' only.
            If chkCheckBox.Checked = False Then

                Select Case _IdentityNo
                    Case eIdentityNo.QuoteNo
                        .FindByExpired = FieldComboBox.eBoolean.No
                        .DisplayField = FieldComboBox.eField.QuoteNo
                        .LoadDataSet()
                        .ViewBySupplierID = CInt(fcbMasterName.SelectedValue)
                        .HideByQuoteID = riHideIdentity
                        .SelectedValue = -1
                    Case eIdentityNo.OfferNo
                        .FindByExpired = FieldComboBox.eBoolean.No
                        .DisplayField = FieldComboBox.eField.OfferNo
                        .LoadDataSet()
                        .ViewByCustomerID = CInt(fcbMasterName.SelectedValue)
                        .HideByOfferID = riHideIdentity
                        .SelectedValue = -1
                End Select

            Else

                Select Case _IdentityNo
                    Case eIdentityNo.QuoteNo
                        .FindByExpired = FieldComboBox.eBoolean.Yes
                        .DisplayField = FieldComboBox.eField.QuoteNo
                        .LoadDataSet()
                        .ViewBySupplierID = CInt(fcbMasterName.SelectedValue)
                        .HideByQuoteID = riHideIdentity
                        .SelectedValue = -1
                    Case eIdentityNo.OfferNo
                        .FindByExpired = FieldComboBox.eBoolean.Yes
                        .DisplayField = FieldComboBox.eField.OfferNo
                        .LoadDataSet()
                        .ViewByCustomerID = CInt(fcbMasterName.SelectedValue)
                        .HideByOfferID = riHideIdentity
                        .SelectedValue = -1
                End Select

            End If

        End With

    End Sub
#End Region

#Region "Command"
    ''' <summary>
    ''' rbSelected is set before closing so that the caller can tell OK apart from Cancel.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        rbSelected = True
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The master combo lists suppliers, keyed by SupplierID, and follows the checkbox's expired
    ''' setting.
    ''' </summary>
    Private Sub sbrLoadSupplierName()
        With fcbMasterName
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID

            If chkCheckBox.Checked = True Then
                .FindByExpired = FieldComboBox.eBoolean.Yes
            Else
                .FindByExpired = FieldComboBox.eBoolean.No
            End If

            .DisplayField = FieldComboBox.eField.SupplierWithQuote
            .DisplayMember = "CompanyNameBranch"
            .ValueMember = "SupplierID"
            .LoadDataSet()

        End With


    End Sub
    ''' <summary>
    ''' Customer counterpart of sbrLoadSupplierName, keyed by CustomerID.
    ''' </summary>
    Private Sub sbrLoadCustomerName()
        With fcbMasterName
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID

            If chkCheckBox.Checked = True Then
                .FindByExpired = FieldComboBox.eBoolean.Yes
            Else
                .FindByExpired = FieldComboBox.eBoolean.No
            End If

            .DisplayField = FieldComboBox.eField.CustomerWithOffer
            .DisplayMember = "CompanyNameBranch"
            .ValueMember = "CustomerID"
            .LoadDataSet()

        End With

    End Sub

    ''' <summary>
    ''' OK is enabled only while the identity combo's SelectedValue is numeric; Nothing or a
    ''' non-numeric value disables it.
    ''' </summary>
    Private Sub sbrDataGuard()

        If IsNumeric(fcbIdentityNo.SelectedValue) Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If

    End Sub
#End Region

End Class
