' Converts an amount from one currency to another at a chosen date, using an EagleClass instance
' for the rate lookup. On load the form copies connection and translation settings from
' mdiBusinessSuite2 into its two helper objects and fills the two currency lists. It then
' optionally attaches help tooltips to every control, translates the form, and sets the Convert
' button's initial state. Each edit of the amount re-checks whether Convert may be enabled.
' Closing removes the form's name from the shared open-form list.
Option Explicit On
Option Strict On
Imports VB = Microsoft.VisualBasic
Public Class frmCurrencyConverter
    ''' <summary>
    ''' Used for the conversion and help lookups; it gets its settings in sbrApplyConfig, which the
    ''' Load handler runs before anything else.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsMDI As New clsMDIClass
    Private MDI As New mdiBusinessSuite2
    Private ctlForm As Control
    ''' <summary>
    ''' A class-level loop variable that every level of the recursive scan shares; each For Each
    ''' reassigns it on every pass, so a deeper call that changes it does not disturb the outer
    ''' loop.
    ''' </summary>
    Private ctlContainer As Control

    Private Sub sbrVariable()

    End Sub
    ''' <summary>
    ''' The settings are read from shared fields of mdiBusinessSuite2 each time the form loads.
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

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

        dteRateAsAt.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With Me.fcbFromSymbol
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
        End With

        With Me.fcbToSymbol
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
        End With
    End Sub
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    ''' <summary>
    ''' Sets a tooltip on the given control, then recurses into its children only when the control's
    ''' exact runtime type is listed in clsMDI.ContainerType. Array.IndexOf compares types by
    ''' equality, so a subclass of a listed container is not descended into.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, (clsEagle.譯句子(clsMDI.載幫助(Me.Name, (.Name)))))

            If Array.IndexOf(clsMDI.ContainerType, ctlAllControl.GetType) >= 0 Then
                For Each ctlContainer In ctlAllControl.Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' Configuration comes first so that the helpers hold their settings before the tooltip and
    ''' translation steps call them; the data guard comes last to set the starting state of the
    ''' Convert button.
    ''' </summary>
    Private Sub frmCurrencyConverterLite_Load( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles MyBase.Load
        Call sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            Call sbrControlSetting()
        End If

        Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        Call sbrDataGuard()
    End Sub
    Private Sub frmCurrencyConverterLite_Closing( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub
    Private Sub fcbSymbol_SelectedIndexChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles fcbFromSymbol.SelectedIndexChanged, _
                    fcbToSymbol.SelectedIndexChanged
        sbrVariable()
    End Sub
    Private Sub numConvertAmount_TextChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles numConvertAmount.TextChanged
        Call sbrDataGuard()
    End Sub

#Region " Form Context "
    Private Sub cmnChangeLabel_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs)
        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                Call clsMDI.翻譯影響的物件(Me, _
                    .rsAffectedControl, _
                    .rsNewText, _
                    .rsShortForm, _
                    .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim objNewForm As New frmHelp
        With objNewForm
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
            ' ShowDialog does not dispose the form when it closes, so it is released here.
            .Dispose()
        End With
    End Sub

#End Region

    Private Sub btnConvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConvert.Click
        If numConvertAmount.IsNumber Then
            ' The amount is rewritten in the configured currency format before it is parsed, so
            ' any rounding that format applies carries into the converted amount.
            numConvertAmount.Text = VB.Format(CDec(numConvertAmount.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
        End If
        ' The selected values of the two lists are passed as integer ids, and only the date part
        ' of the picker is sent.
        numToAmount.Text = VB.Format(clsEagle.算日期之貨幣兌換(CInt(fcbFromSymbol.SelectedValue), _
                                        CDec(numConvertAmount.Text), _
                                        CInt(fcbToSymbol.SelectedValue), _
                                        dteRateAsAt.Value.Date), mdiBusinessSuite2.FORMAT_CURRENCY)
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#Region "functions"
    Private Function fxNumberError() As Boolean
        ' Or evaluates both checks instead of short-circuiting.
        If numConvertAmount.NotNumber Or numConvertAmount.IsOverflow Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

    ''' <summary>
    ''' Convert is enabled only when the amount is numeric and not overflowing.
    ''' </summary>
    Private Sub sbrDataGuard()
        If fxNumberError() Then
            btnConvert.Enabled = False
        Else
            btnConvert.Enabled = True
        End If
    End Sub
End Class
