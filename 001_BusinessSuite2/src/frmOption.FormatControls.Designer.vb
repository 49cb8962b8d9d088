Partial Class frmOption
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblPercentageDecimal As System.Windows.Forms.Label
    Friend WithEvents radPrefixCurrency As System.Windows.Forms.RadioButton
    Friend WithEvents radSuffixCurrency As System.Windows.Forms.RadioButton
    Friend WithEvents radPrefixSmallerUnit As System.Windows.Forms.RadioButton
    Friend WithEvents radSuffixSmallerUnit As System.Windows.Forms.RadioButton
    Friend WithEvents lblPriceDefaultValue As System.Windows.Forms.Label
    Friend WithEvents lblShipStockDefaultValue As System.Windows.Forms.Label
    Friend WithEvents gbxDataSetting As System.Windows.Forms.GroupBox
    Friend WithEvents dfbDateFormat As RalleTro.DateFormatComboBox
    Friend WithEvents gbxDateFormat As System.Windows.Forms.GroupBox
    Friend WithEvents chkShowToolTip As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents gbxGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents gbxReport As System.Windows.Forms.GroupBox
    Friend WithEvents txtReportFontName As System.Windows.Forms.TextBox
    Friend WithEvents lblReportFontName As System.Windows.Forms.Label
    Friend WithEvents infToSupportUnicode As System.Windows.Forms.Label
    Friend WithEvents chkShowNebulaURL As System.Windows.Forms.CheckBox
    Friend WithEvents lblExchangeRateDecimal As System.Windows.Forms.Label
    Friend WithEvents lblFormDateFormat As System.Windows.Forms.Label
    Friend WithEvents lblReportDateFormat As System.Windows.Forms.Label
    Friend WithEvents rfbReportDateFormat As RalleTro.ReportDateFormatComboBox
    Friend WithEvents gbxAddressFormat As System.Windows.Forms.GroupBox
    Friend WithEvents txtComma As System.Windows.Forms.TextBox
    Friend WithEvents lblSpliter As System.Windows.Forms.Label
    Friend WithEvents lblAddressFormat As System.Windows.Forms.Label
    Friend WithEvents afbAddressFormat As RalleTro.AddressFormatComboBox
    Friend WithEvents chkAllowNegativeProductStock As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowNegativeMaterialStock As System.Windows.Forms.CheckBox
    Friend WithEvents lblNegativeStock As System.Windows.Forms.Label
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
End Class
