''' <summary>
''' Dialog that converts an amount between currencies and hands the result back through its Friend
''' fields. The caller sets riToCurrencyID, rdToAmount, ryRateAsAt and rsAmountFormat before showing
''' the form, then reads rbConvert and rdToAmount after it closes. On load, connection settings are
''' copied from an mdiBusinessSuite2 instance into the two helper objects. Load then fills the
''' currency combo, optionally sets tooltips and labels the rate date. Changing the combo shows
''' rdToAmount converted into the selected currency, and Convert turns the typed amount back into
''' riToCurrencyID.
''' </summary>
Public Class frmConvertCurrency
    Private clsEagle As New EagleClass
    Private clsMDI As New clsMDIClass
    Private bNotInitialize As Boolean
    Private ctlForm As Control
    Private ctlContainer As Control

    ''' <summary>
    ''' True only when Convert was clicked with a numeric amount, so the caller should check it
    ''' before trusting rdToAmount.
    ''' </summary>
    Friend rbConvert As Boolean
    Friend rsAmountFormat As String
    Friend riToCurrencyID As Integer
    ''' <summary>
    ''' Serves as both input and output: it arrives in riToCurrencyID units for display and leaves
    ''' holding the converted-back amount.
    ''' </summary>
    Friend rdToAmount As Decimal
    Friend ryRateAsAt As Date
    Private MDI As New mdiBusinessSuite2

#Region "Form & Application"

#Region "Private Sub"

    Private Sub sbrVariable()

    End Sub

    Private Sub sbrApplyOption()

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


    Private Sub sbrApplyConfig()

        ' Runs after sbrApplyOption, so clsEagle already has its settings if setting SelectedValue
        ' raises SelectedIndexChanged and a conversion runs.
        With fcbSymbol
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
            .SelectedValue = MDI.CURRENCY_ID
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls()
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)
        With ctlAllControl
            ' Every visited control gets a tooltip, but recursion only enters types listed in
            ' clsMDI.ContainerType, so children of other controls are skipped.
            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls()
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub


#End Region

#End Region


    Private Sub frmFormTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
 
        sbrApplyOption()
        sbrApplyConfig()
        If MDI.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        bNotInitialize = True
        ' An empty FORMAT_DATE falls back to the culture's short date pattern.
        If MDI.FORMAT_DATE = "" Then
            infRateDate.Text = clsEagle.譯句子("Base on '") & ryRateAsAt.Date.ToShortDateString & clsEagle.譯句子("' rate")
        Else
            infRateDate.Text = clsEagle.譯句子("Base on '") & ryRateAsAt.Date.ToString(MDI.FORMAT_DATE) & clsEagle.譯句子("' rate")
        End If

        sbrDataGuard()
        sbrVariable()
        fcbSymbol.Focus()

    End Sub

    Private Sub fcbSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSymbol.SelectedIndexChanged
        ' A zero or negative incoming amount leaves numConvertAmount unchanged.
        If rdToAmount > 0 Then
            numConvertAmount.Text = Format(clsEagle.算日期之貨幣兌換(riToCurrencyID, rdToAmount, CInt(fcbSymbol.SelectedValue), ryRateAsAt), rsAmountFormat)
        End If
    End Sub

    Private Sub btnConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvert.Click
        If numConvertAmount.IsNumber Then
            rbConvert = True
            ' Arguments run in the opposite order from the combo handler: from the selected
            ' currency back into riToCurrencyID.
            rdToAmount = clsEagle.算日期之貨幣兌換(CInt(fcbSymbol.SelectedValue), CDec(numConvertAmount.Text), riToCurrencyID, ryRateAsAt)
        Else
            rbConvert = False
            rdToAmount = 0
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' rdToAmount is left as passed in, so callers must rely on rbConvert.
        rbConvert = False
        Me.Close()
    End Sub

#Region "Save Section"

    Private Sub sbrDataGuard()

    End Sub

#End Region

End Class
