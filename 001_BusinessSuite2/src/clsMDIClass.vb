' Translates form captions, control texts and DataGrid headers from a translation DataSet,
' restores saved print choices into form controls, and builds or edits the pipe-separated layout
' strings kept for each Crystal Reports object. Those strings follow the eleven-part order of
' eObject, which every builder and both part accessors share. The recursive walkers use class
' fields as loop variables and find grids through the public pgrdDataGrid field, which 換控制為格表
' resets for each control. Connection properties must be set before sbrApplyOption or 更新資料庫 copy
' them into clsEagle. Names also map to new form and report instances, licensed modules are
' described, and a chained database update runs.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class clsMDIClass

#Region "Declaration"

    ''' <summary>
    ''' Positions of the parts in a layout setting string: member n is part n counting from 0, so a
    ''' string reads
    ''' Left|Top|Width|Height|FontName|FontSize|FontStyleCode|FontColor|Alignment|DecimalPlace|ShowObject.
    ''' 改報告物件設定內容 and 取報告物件設定內容 map members to these indexes by hand, so inserting or reordering a
    ''' member here without changing both Select blocks and every string builder would shift the
    ''' meaning of stored settings.
    ''' </summary>
    Public Enum eObject
        Left
        Top
        Width
        Height
        FontName
        FontSize
        FontStyleCode
        FontColor
        Alignment
        DecimalPlace
        ShowObject
    End Enum
    ''' <summary>
    ''' Chooses how 維所有報告物件列印設定 sets the back-page flag: General keeps every field and blob object
    ''' on the front, while Cheque2Side sends a fixed set of account, organization, phone and remark
    ''' fields and the back document image to the back.
    ''' </summary>
    Public Enum eReport
        General
        Cheque2Side
        LetterHead
    End Enum
#Region "Variable Declaration"
#Region "Public Variable"
    'Configuration
    Private clsEagle As New EagleClass                                      'Eagle Class 
    ''' <summary>
    ''' Each instance owns its own clsEagle and clsNebula objects. The connection values set through
    ''' the properties below stay in private fields and reach clsEagle only when sbrApplyOption or
    ''' 更新資料庫 copies them in, so setting a property alone changes nothing on the clsEagle side.
    ''' </summary>
    Private clsNebula As New NebulaClassLibrary.NebulaClass                 'Nebula Class 
    Public WriteOnly Property ServerName() As String
        Set(ByVal Value As String)
            _ServerName = Value
            ' A blank value is replaced by the local computer name followed by \NEBULA08, so after
            ' this setter runs _ServerName is never blank. The property is write-only; nothing
            ' outside can read the value back.
            If Value = "" Then _ServerName = System.Windows.Forms.SystemInformation.ComputerName & "\NEBULA08"
        End Set
    End Property
    Public WriteOnly Property Database() As String
        Set(ByVal Value As String)
            _Database = Value
            ' A blank database name falls back to Eagle2. sbrApplyOption has no such fallback, so
            ' if this property is never set _Database stays Nothing when copied into clsEagle.
            If Value = "" Then _Database = "Eagle2"
        End Set
    End Property
    Public WriteOnly Property UserID() As String
        Set(ByVal Value As String)
            _UserID = Value
        End Set
    End Property
    Public WriteOnly Property PROGRAM_DIRECTORY() As String
        Set(ByVal Value As String)
            ' The update scripts are found by appending a relative path such as v2.0.1\ directly
            ' to this value, so it must end with a path separator.
            _PROGRAM_DIRECTORY = Value
        End Set
    End Property
    Public WriteOnly Property Password() As String
        Set(ByVal Value As String)
            _Password = Value
        End Set
    End Property
    'Help Tip lookup
    Public WriteOnly Property HelpTipDataSet() As DataSet
        Set(ByVal Value As DataSet)
            ' Kept by reference; 載幫助 returns an empty string while this is Nothing and otherwise
            ' reads only the table named dtHelpTip from it.
            _dsHelpTip = Value
        End Set
    End Property
    'Windows Form Setup
    Private sUserText As String                                             'String for text from translate data row
    Private sShortForm As String                                            'String for short form from translate data row
    ''' <summary>
    ''' Suffix for translated column headers: "|" for right-aligned columns and empty otherwise, set
    ''' fresh for each column before it is used.
    ''' </summary>
    Private sEndLine As String                                              'String used in data grid
    ''' <summary>
    ''' Set to "mm" or "Inch" by the organization overload of 用表格物件最後設定值 before its control walk.
    ''' The offset boxes convert clsEagle's stored offsets with it, so it must be set before
    ''' sbrApplyParameter reaches those boxes.
    ''' </summary>
    Private sMeasurement As String                                          'String to hold present measurement
    Private sHelpTitle As String                                            'String to hold help title
    Private sHelpNote As String                                             'String to hold help note
    Private sReportVersion As String                                       'String to hold version
    ''' <summary>
    ''' Setting string built by the hashtable methods just before clsNebula.維散列表 writes it. It is
    ''' shared by all those methods, so each one assigns it before the write.
    ''' </summary>
    Private sNewValue As String                                             'String to hold new value
    Private sLetterHead As String                                           'String to hold temporary letterhead value
    Private sKeyValue As String                                             'String to hold key value 

    ''' <summary>
    ''' Update log text: 更新資料庫 loads SetupLog.txt into it, then it and sbrUpdateFormTableFromXML
    ''' append one line per outcome.
    ''' </summary>
    Private tSetupLog As String
    Private sPresentTask As String

    Private iSizeAdjust As Integer                                          'Integer to adjust size
    ''' <summary>
    ''' Shared scratch value for a field object's decimal places; the report methods overwrite it
    ''' for each field object and read it back when storing or building that object's setting.
    ''' </summary>
    Private iDecimalPlace As Integer                                        'Integer for decimal place
    Private sTEMP As String                                                 'String used in debug

    ''' <summary>
    ''' Loop variable of the public walkers, while the recursive helpers use ctlContainerControl;
    ''' both fields are shared by every nested call. A For Each with a field as its loop variable
    ''' keeps its own enumerator, so nested calls overwriting the field do not disturb the outer
    ''' loop, but after a walk the field holds the last control visited.
    ''' </summary>
    Private ctlControl As Control                                           'Control
    Private rwForm As DataRow                                               'Form Table Data Row
    Private dsForm As DataSet                                               'Form Table Data Set 
    Private aLetterHead() As String = {"imgLogo", "imgArtisticName",
                                    "imgAccreditor", "imgCertificationBody", "imgTradeMark",
                                    "fieOrganizationName", "fieRegistrationNo", "fieLocationContact"}
    ''' <summary>
    ''' Back-page flag passed to 維列印設定, recomputed for each field and blob object according to the
    ''' eReport value.
    ''' </summary>
    Private bBackPage As Boolean                                            'Boolean for back page                                            
    ''' <summary>
    ''' False from the start of each 更新資料庫 call until every step and the form table update finish
    ''' without an exception; exposed through UpdateSuccess.
    ''' </summary>
    Private bUpdateSuccess As Boolean                                       'Boolean to record successful update
    'Windows Form Setup - Table Unuse Communication
    Private rwUnuseCommunication As DataRow                                 'Unuse Communication Data Row
    Private dsUnuseCommunication As DataSet                                 'Unuse Communication Data Set

    'Control DataGrid
    Private grdDataGrid As DataGrid                                         'DataGrid
    Private dgsTableStyle As DataGridTableStyle                             'DataGrid Table Style
    Private colColumnStyle As DataGridColumnStyle                           'DataGrid Column Style

    'Nested Control
    Private ctlContainerControl As Control                                  'Nested Control
    ''' <summary>
    ''' Set by 換控制為格表 to the control when it is one of the listed grid types, and to Nothing
    ''' otherwise. The translate walkers call that method for each control and read this field
    ''' immediately after, so its value only describes the control most recently passed in.
    ''' </summary>
    Public pgrdDataGrid As DataGrid                                         'ParentDataGrid

    'Container Type
    Private typContainer() As Type = {GetType(GroupBox), GetType(TabControl), GetType(TabPage)}

    'Label Type
    Private typLabel() As Type = {GetType(CheckBox), GetType(Label), GetType(Button),
                                  GetType(RadioButton), GetType(LinkLabel)}
    'Tip Type
    Private typTip() As Type = {GetType(CheckBox), GetType(Button), GetType(RadioButton),
                                GetType(TextBox), GetType(LinkLabel), GetType(DateTimePicker),
                                GetType(ComboBox), GetType(PictureBox),
                                GetType(RalleTro.AddressFormatComboBox), GetType(RalleTro.NumberBox),
                                GetType(RalleTro.PeriodComboBox), GetType(RalleTro.AllYesNoComboBox),
                                GetType(RalleTro.DateFormatComboBox), GetType(RalleTro.LicenseComboBox),
                                GetType(RalleTro.UserLevelComboBox), GetType(DistinctComboBox),
                                GetType(FieldComboBox)}
    'Control RadioButton
    Private radRadioButton As RadioButton                                   'RadioButton
    'Control CheckBox
    Private chkCheckBox As CheckBox                                         'CheckBox
    'Control Numeric Up Down
    Private nmrNumericUpDown As NumericUpDown                               'Numeric Up Down
    'Control Number Up Down
    Private nudNumberUpDown As RalleTro.NumberUpDown            'Number Up Down
    'Control Date Format Combo Box
    Private dtfDateFormat As RalleTro.DateFormatComboBox
    'Control Field Combo Box
    Private fcbFieldComboBox As FieldComboBox
    'Control Menu
    Private mitRootMenu As MenuItem                                         'Root Menu
    Private mitSubMenu As MenuItem                                          'Sub Menu

    'Debug
    Private sName As String                                                 'String to hold name
    Private sKey As String                                                  'String to hold key
    Private sIndex As String                                                'String to hold index
    Private sValue As String                                                'String to hold value
#End Region

#Region "Report Object"
    ''' <summary>
    ''' Shared loop variables for the report walks; each report method reassigns them per object, so
    ''' they carry nothing meaningful from one call to the next.
    ''' </summary>
    Private objReportObject As ReportObject                                 'Report Object
    Private objTextObject As TextObject                                     'Text Object
    Private objFieldObject As FieldObject                                   'Field Object
    Private objBlobFieldObject As BlobFieldObject                           'Blob Field Object
    Private secSection As Section                                           'Section
#End Region

#End Region

#Region "Read Only Property"
    ''' <summary>
    ''' The three type lists are matched with Array.IndexOf against a control's exact runtime type,
    ''' so a subclass of GroupBox, or a parent type not listed such as Panel, is not treated as a
    ''' container and its children are not visited by the walkers.
    ''' </summary>
    Public ReadOnly Property ContainerType() As Type()
        Get
            Return typContainer
        End Get
    End Property
    Public ReadOnly Property LabelType() As Type()
        Get
            Return typLabel
        End Get
    End Property
    Public ReadOnly Property TipType() As Type()
        Get
            Return typTip
        End Get
    End Property
#End Region

#Region "Sub-Procedure"
    Private _ServerName As String
    Private _Database As String
    Private _UserID As String                                               'String for UserID
    Private _PROGRAM_DIRECTORY As String
    Private _Password As String
    Private _dsHelpTip As DataSet
    ''' <summary>
    ''' Copies the connection settings into clsEagle and loads its Translate value for the
    ''' organization through clsEagle.選翻譯. The server-name default is repeated here because the
    ''' ServerName property may never have been set. The report-setting and print-restore methods
    ''' call this first so clsEagle works against the chosen server and database before any option
    ''' read or 維列印設定 call.
    ''' </summary>
    Private Sub sbrApplyOption(ByVal ORGANIZATION_ID As Integer)
        If _ServerName = "" Then _ServerName = System.Windows.Forms.SystemInformation.ComputerName & "\NEBULA08"
        With clsEagle
            .ServerName = _ServerName
            .Database = _Database
            .UserID = _UserID
            .Password = _Password
            .Translate = .選翻譯(ORGANIZATION_ID)
        End With
    End Sub
    Public WriteOnly Property QuantityDecimal() As Integer
        Set(ByVal Value As Integer)
            iQuantityDecimal = Value
        End Set
    End Property
    Public WriteOnly Property MaterialQuantityDecimal() As Integer
        Set(ByVal Value As Integer)
            iMaterialQuantityDecimal = Value
        End Set
    End Property
    Public WriteOnly Property ProductQuantityDecimal() As Integer
        Set(ByVal Value As Integer)
            iProductQuantityDecimal = Value
        End Set
    End Property
    Public WriteOnly Property CurrencyDecimal() As Integer
        Set(ByVal Value As Integer)
            iCurrencyDecimal = Value
        End Set
    End Property
    Public WriteOnly Property SmallerUnitDecimal() As Integer
        Set(ByVal Value As Integer)
            iSmallerUnitDecimal = Value
        End Set
    End Property
    Public WriteOnly Property UnitPriceDecimal() As Integer
        Set(ByVal Value As Integer)
            iUnitPriceDecimal = Value
        End Set
    End Property
    Public WriteOnly Property UnitCostDecimal() As Integer
        Set(ByVal Value As Integer)
            iUnitCostDecimal = Value
        End Set
    End Property
    Public WriteOnly Property PercentDecimal() As Integer
        Set(ByVal Value As Integer)
            iPercentDecimal = Value
        End Set
    End Property
    Public WriteOnly Property ExchangeRateDecimal() As Integer
        Set(ByVal Value As Integer)
            iExchangeRateDecimal = Value
        End Set
    End Property
    ''' <summary>
    ''' Decimal places used by 換數目報告物件小數點 when it picks a format from a field name. Each default
    ''' stands until the matching write-only property is set: a currency field gets 3 places and a
    ''' percent field 1 unless CurrencyDecimal or PercentDecimal was written, while unit price and
    ''' unit cost default to 2 and both quantity groups to 0.
    ''' </summary>
    Private iQuantityDecimal As Integer = 0
    Private iMaterialQuantityDecimal As Integer = 0
    Private iProductQuantityDecimal As Integer = 0
    Private iCurrencyDecimal As Integer = 3
    Private iSmallerUnitDecimal As Integer = 0
    Private iUnitPriceDecimal As Integer = 2
    Private iUnitCostDecimal As Integer = 2
    Private iPercentDecimal As Integer = 1
    Private iExchangeRateDecimal As Integer = 6
    Public ReadOnly Property UpdateSuccess() As Boolean
        Get
            ' Reflects only the most recent 更新資料庫 call, since that call resets the flag before it
            ' starts.
            Return bUpdateSuccess
        End Get
    End Property
#Region "Windows Form"
#Region "Read From Help Table"
    ''' <summary>
    ''' Looks up help text for a control: a row matches when its ControlName equals sTipControlName
    ''' and its FormFile is either this form or blank, so a blank FormFile acts as an entry shared
    ''' by every form. When several rows match, the last one in table order wins. Title and note are
    ''' joined with a line break only when both are non-blank; otherwise whichever is present, or an
    ''' empty string, is returned.
    ''' </summary>
    Public Function 載幫助(ByVal sFormFile As String, ByVal sTipControlName As String) As String
        Dim _HelpTip As DataTable
        Dim _TipRow As DataRow
        ' These locals hide the class fields of the same names, so a lookup leaves the shared
        ' fields untouched.
        Dim sHelpTip, sHelpTitle, sHelpNote As String
        If Not _dsHelpTip Is Nothing Then
            sHelpTitle = ""
            sHelpNote = ""
            sHelpTip = ""
            For Each _HelpTip In _dsHelpTip.Tables
                If _HelpTip.TableName = "dtHelpTip" Then
                    ' Every row is scanned and each match overwrites the previous one, so a
                    ' form-specific row placed after a shared blank-FormFile row takes precedence,
                    ' and the reverse order lets the shared row win.
                    For Each _TipRow In _dsHelpTip.Tables("dtHelpTip").Rows
                        If (CStr(_TipRow("FormFile")) = sFormFile Or CStr(_TipRow("FormFile")) = "") And CStr(_TipRow("ControlName")) = sTipControlName Then
                            sHelpTitle = _TipRow("HelpTitle")
                            sHelpNote = _TipRow("HelpNote")
                        End If
                    Next
                    If Not sHelpTitle = "" And Not sHelpNote = "" Then
                        sHelpTip = sHelpTitle & vbCrLf & sHelpNote
                    Else
                        sHelpTip = sHelpTitle & sHelpNote
                    End If
                Else
                    sHelpTip = ""
                End If
            Next
            Return sHelpTip
        Else
            Return ""
        End If
    End Function
#End Region
#Region "Form Translate"
    ''' <summary>
    ''' Translates a whole form: the caption first, looked up by the form name after
    ''' clsNebula.除物件名重複種類碼, then each top-level control, with containers walked recursively. A
    ''' blank translation leaves the existing text in place, so untranslated controls keep their
    ''' designer text.
    ''' </summary>
    Public Sub 翻譯表格所有物件(ByVal frmForm As Form, ByVal dsTranslate As DataSet)
        If 取用戶翻譯依物件名稱(dsTranslate, clsNebula.除物件名重複種類碼(frmForm.Name)) <> "" Then frmForm.Text = 取用戶翻譯依物件名稱(dsTranslate, clsNebula.除物件名重複種類碼(frmForm.Name))
        For Each ctlControl In frmForm.Controls
            sbrTranslateByDataSet(dsTranslate, ctlControl)
        Next
    End Sub
#Region "Function"
    ''' <summary>
    ''' Containers get their own caption and are recursed into; label-like controls get the full
    ''' translation only when it fits their current width, otherwise the ShortForm if one exists,
    ''' otherwise they keep their text. Types listed only in typTip, such as TextBox, are not
    ''' retitled. After that the control is checked for being a grid, whose caption and column
    ''' headers are translated too.
    ''' </summary>
    Private Sub sbrTranslateByDataSet(ByVal dsContainerTranslate As DataSet, ByVal ctlContainer As Control)
        Select Case True
            Case Array.IndexOf(typContainer, ctlContainer.GetType) >= 0
                sUserText = 取用戶翻譯依物件名稱(dsContainerTranslate, clsNebula.除物件名重複種類碼(ctlContainer.Name))
                If sUserText <> "" Then ctlContainer.Text = sUserText
                For Each ctlContainerControl In ctlContainer.Controls
                    sbrTranslateByDataSet(dsContainerTranslate, ctlContainerControl)
                Next
            Case Array.IndexOf(typLabel, ctlContainer.GetType) >= 0 AndAlso
                 ctlContainer.Name.Substring(0, 3) <> "inf" And
                 ctlContainer.Name.Substring(0, 3) <> "lordatra"
                sUserText = 取用戶翻譯依物件名稱(dsContainerTranslate, clsNebula.除物件名重複種類碼(ctlContainer.Name))
                If sUserText <> "" Then
                    ' 取字句所需物件長度 estimates the pixels needed. For a CheckBox 100 wide and a
                    ' 12-character text, 12 × 6.5 + 16 = 94, which is below 100, so the full text
                    ' is used; a 13-character text needs 100.5, rounded to 100, which is not
                    ' greater than 100, so the short form is tried instead.
                    If ctlContainer.Width > 取字句所需物件長度(sUserText, ctlContainer) Then
                        ctlContainer.Text = sUserText
                    Else
                        ' A blank short form leaves the control's current text, so a too-long
                        ' translation is never forced in.
                        sShortForm = 取翻譯縮寫依物件名稱(dsContainerTranslate, clsNebula.除物件名重複種類碼(ctlContainer.Name))
                        If sShortForm <> "" Then ctlContainer.Text = sShortForm
                    End If
                End If
        End Select
        換控制為格表(ctlContainer)
        ' 換控制為格表 must run just before this check: it sets pgrdDataGrid for the current control
        ' only, so the recursive calls above, which each set it for a child, cannot leave a child
        ' grid behind to be processed a second time here.
        If Not pgrdDataGrid Is Nothing Then
            grdDataGrid = pgrdDataGrid
            sUserText = 取用戶翻譯依物件名稱(dsContainerTranslate, clsNebula.除物件名重複種類碼(grdDataGrid.Name))
            If sUserText <> "" Then grdDataGrid.CaptionText = sUserText
            For Each dgsTableStyle In grdDataGrid.TableStyles
                For Each colColumnStyle In dgsTableStyle.GridColumnStyles
                    With colColumnStyle
                        ' Column headers are looked up by the column's MappingName as it stands,
                        ' not by a control name passed through clsNebula.除物件名重複種類碼.
                        sUserText = 取用戶翻譯依物件名稱(dsContainerTranslate, .MappingName)
                        If sUserText <> "" Then
                            If .Alignment = HorizontalAlignment.Right Then
                                sEndLine = "|"
                            Else : sEndLine = ""
                            End If
                            ' The width test uses 7 pixels per character: a 10-character header
                            ' needs more than 70, so a column 80 wide shows it in full, while a
                            ' column 70 wide switches to the ShortForm, or keeps its current
                            ' header when there is none.
                            If .Width > sUserText.Length * 7 Then
                                .HeaderText = sUserText & sEndLine
                            Else
                                sShortForm = 取翻譯縮寫依物件名稱(dsContainerTranslate, .MappingName)
                                If sShortForm <> "" Then .HeaderText = sShortForm & sEndLine
                            End If
                        End If
                    End With
                Next
            Next
        End If
    End Sub
#End Region
#End Region
#Region "Apply the Translate"
    ''' <summary>
    ''' Pushes one edited translation to an open form: only the caption, controls and grid columns
    ''' whose name matches sAffectedControl change. The form is compared through clsNebula.取往後資料
    ''' with 3, while child controls and grids are compared through clsNebula.除物件名重複種類碼, so the
    ''' caption changes only when sAffectedControl equals what 取往後資料 gives for the form name.
    ''' </summary>
    Public Sub 翻譯影響的物件(ByVal frmForm As Form, ByVal sAffectedControl As String, ByVal sNewText As String, ByVal sNewShortForm As String, ByVal bReverse As Boolean)
        If sAffectedControl = clsNebula.取往後資料(frmForm.Name, 3) Then frmForm.Text = sNewText
        For Each ctlControl In frmForm.Controls
            sbrApplyNewTextInContainer(ctlControl, sAffectedControl, sNewText, sNewShortForm, bReverse)
        Next
    End Sub
#Region "Function"
    'Variable - Windows Form Setup
    Private Sub sbrApplyNewTextInContainer(ByVal ctlContainer As Control, ByVal sAffectedControl As String, ByVal sNewText As String, ByVal sNewShortForm As String, ByVal bReverse As Boolean)
        ' Mirrors sbrTranslateByDataSet but applies the given texts instead of looking them up.
        ' Containers take sNewText with no width check, and label-like controls fall back to
        ' sNewShortForm only when it is non-blank, otherwise they keep their old text.
        Select Case True
            Case (Array.IndexOf(typContainer, ctlContainer.GetType) >= 0)
                If sAffectedControl = clsNebula.除物件名重複種類碼(ctlContainer.Name) Then ctlContainer.Text = sNewText
                For Each ctlContainerControl In ctlContainer.Controls
                    sbrApplyNewTextInContainer(ctlContainerControl, sAffectedControl, sNewText, sNewShortForm, bReverse)
                Next
            Case (Array.IndexOf(typLabel, ctlContainer.GetType) >= 0)
                If sAffectedControl = clsNebula.除物件名重複種類碼(ctlContainer.Name) Then
                    If ctlContainer.Width > 取字句所需物件長度(sNewText, ctlContainer) Then
                        ctlContainer.Text = sNewText
                    ElseIf sNewShortForm <> "" Then
                        ctlContainer.Text = sNewShortForm
                    End If
                End If
        End Select
        換控制為格表(ctlContainer)
        If Not pgrdDataGrid Is Nothing Then
            grdDataGrid = pgrdDataGrid
            ' Grids are recognised the same way as during full translation, through the
            ' pgrdDataGrid value set by 換控制為格表 for this control.
            If sAffectedControl = clsNebula.除物件名重複種類碼(grdDataGrid.Name) Then grdDataGrid.CaptionText = sNewText
            For Each dgsTableStyle In grdDataGrid.TableStyles
                For Each colColumnStyle In dgsTableStyle.GridColumnStyles
                    With colColumnStyle
                        ' Columns are matched on MappingName alone, so every column in every table
                        ' style with that mapping name takes the new header.
                        If sAffectedControl = .MappingName Then
                            If .Alignment = HorizontalAlignment.Right Then
                                sEndLine = "|"
                            Else : sEndLine = ""
                            End If
                            ' The width estimate here is Math.Round(length × 6.5), looser than the
                            ' 7 per character used in full translation, and bReverse forces the
                            ' full text whatever the width. Example: an 11-character text gives
                            ' 71.5, which rounds to 72, so a column 72 wide gets the short form
                            ' unless bReverse is True.
                            If .Width > Math.Round(sNewText.Length * 6.5) Or bReverse Then
                                .HeaderText = sNewText & sEndLine
                            ElseIf sNewShortForm <> "" Then
                                .HeaderText = sNewShortForm & sEndLine
                            End If
                        End If
                    End With
                Next
            Next
        End If
    End Sub
#End Region
#End Region
#Region "Report Object Set"
    ''' <summary>
    ''' Saves the design-time layout of every text, field and blob object of a report through
    ''' clsEagle.維列印設定 for one organization, report and document: position, size, font name, size
    ''' and style code, alignment name, decimal places, whether the object is shown (the inverse of
    ''' its suppress flag) and whether it prints on the back page. Any exception stops the loop and
    ''' is shown in a message box, so objects after the failing one are not saved.
    ''' </summary>
    Public Sub 維所有報告物件列印設定(ByVal _TargetReport As ReportDocument, ByVal ORGANIZATION_ID As Integer,
                                      ByVal iReportID As Integer, ByVal iDocumentID As Integer,
                                      ByVal eReport As clsMDIClass.eReport)
        Dim _Error As Exception
        sbrApplyOption(ORGANIZATION_ID)
        Try
            ' Objects are visited in ReportDefinition order, and clsNebula.取報告物件種類 supplies the
            ' kind value stored alongside each one.
            For Each objReportObject In _TargetReport.ReportDefinition.ReportObjects
                Select Case objReportObject.Kind
                    Case ReportObjectKind.TextObject
                        objTextObject = DirectCast(objReportObject, TextObject)
                        With objTextObject
                            If .Name.Substring(0, 3) <> "lordatra" Then
                                ' Font style is stored as its numeric value, since GetHashCode on
                                ' a FontStyle enum returns the underlying integer, so Bold with
                                ' Italic is saved as 3. Text objects always carry 0 decimal places
                                ' and no back-page flag, and the caption stored with each object
                                ' comes from clsEagle.譯名稱為文字.
                                clsEagle.維列印設定(ORGANIZATION_ID, iReportID, iDocumentID, .Name,
                                               clsEagle.譯名稱為文字(.Name, iReportID),
                                               .Left, .Top, .Width, .Height,
                                               .Font.Name, .Font.Size, .Font.Style.GetHashCode,
                                               "", .ObjectFormat.HorizontalAlignment.ToString,
                                               0, clsNebula.取報告物件種類(objTextObject), Not .ObjectFormat.EnableSuppress, False, EagleClass.ePOP.SYSTEM)
                            End If
                        End With
                    Case ReportObjectKind.FieldObject
                        objFieldObject = DirectCast(objReportObject, FieldObject)
                        With objFieldObject
                            Try
                                ' Fields without a numeric format throw here; they are stored with
                                ' 0 decimal places instead of ending the whole walk.
                                iDecimalPlace = .FieldFormat.NumericFormat.DecimalPlaces
                            Catch _Error
                                iDecimalPlace = 0
                            End Try
                            Select Case eReport
                                Case eReport.General
                                    bBackPage = False
                                Case eReport.Cheque2Side
                                    ' Only these four field names move to the back of a two-sided
                                    ' cheque; every other field stays on the front.
                                    If .Name = "infAccount" Or
                                    .Name = "infOrganization" Or
                                    .Name = "infPhone" Or
                                    .Name = "infRemark" Then
                                        bBackPage = True
                                    Else
                                        bBackPage = False
                                    End If
                            End Select
                            clsEagle.維列印設定(ORGANIZATION_ID, iReportID, iDocumentID, .Name,
                                           clsEagle.譯名稱為文字(.Name, iReportID),
                                           .Left, .Top, .Width, .Height,
                                           .Font.Name, .Font.Size, .Font.Style.GetHashCode,
                                           "", .ObjectFormat.HorizontalAlignment.ToString,
                                           iDecimalPlace, clsNebula.取報告物件種類(objFieldObject), Not .ObjectFormat.EnableSuppress, bBackPage, EagleClass.ePOP.SYSTEM)
                        End With
                    Case ReportObjectKind.BlobFieldObject
                        objBlobFieldObject = DirectCast(objReportObject, BlobFieldObject)
                        With objBlobFieldObject
                            Select Case eReport
                                Case eReport.General
                                    bBackPage = False
                                Case eReport.Cheque2Side
                                    ' On a two-sided cheque only the back document image is
                                    ' flagged for the back page; every other blob stays on the
                                    ' front.
                                    If .Name = "imgDocumentImageBack" Then
                                        bBackPage = True
                                    Else
                                        bBackPage = False
                                    End If
                            End Select
                            ' The two document images are always stored as shown, whatever their
                            ' suppress flag, while other blob objects keep the report's own
                            ' visibility. Blob objects have no font, so the font name is blank and
                            ' size and style are stored as 0.
                            If .Name = "imgDocumentImageFront" Or .Name = "imgDocumentImageBack" Then
                                clsEagle.維列印設定(ORGANIZATION_ID, iReportID, iDocumentID, .Name,
                                           clsEagle.譯名稱為文字(.Name, iReportID),
                                           .Left, .Top, .Width, .Height,
                                           "", 0, 0, "",
                                           "", 0, clsNebula.取報告物件種類(objBlobFieldObject), True, bBackPage, EagleClass.ePOP.SYSTEM)
                            Else
                                clsEagle.維列印設定(ORGANIZATION_ID, iReportID, iDocumentID, .Name,
                                           clsEagle.譯名稱為文字(.Name, iReportID),
                                           .Left, .Top, .Width, .Height,
                                           "", 0, 0, "",
                                           "", 0, clsNebula.取報告物件種類(objBlobFieldObject), Not .ObjectFormat.EnableSuppress, bBackPage, EagleClass.ePOP.SYSTEM)
                            End If
                        End With
                End Select
            Next
        Catch _Error
            ' The message only reports the error; settings already written for earlier objects are
            ' kept.
            MsgBox(_Error.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Restores the last print choices of a form for an organization. The measurement unit is read
    ''' first because the offset boxes depend on it, then htParameter is passed to clsEagle.解讀最後列印設定
    ''' with a key from clsEagle.編散列表匙, and the form's controls are walked with the integer overload
    ''' of sbrApplyParameter, which also handles radio buttons, number boxes, combo boxes and the
    ''' printer name.
    ''' </summary>
    Public Sub 用表格物件最後設定值(ByVal ORGANIZATION_ID As Integer, ByVal frmForm As Form, ByVal sControlDocumentName As String, _
                                                                      ByVal sSelection As String, ByVal htParameter As Hashtable)
        sbrApplyOption(ORGANIZATION_ID)
        ' The stored choice named radmm decides the unit: True gives "mm" and anything else
        ' "Inch".
        If clsEagle.取選擇值("radmm", ORGANIZATION_ID) Then
            sMeasurement = "mm"
        Else : sMeasurement = "Inch"
        End If
        clsEagle.解讀最後列印設定(clsEagle.編散列表匙(ORGANIZATION_ID, frmForm.Name, sControlDocumentName, sSelection), htParameter)
        For Each ctlControl In frmForm.Controls
            sbrApplyParameter(frmForm, ORGANIZATION_ID, htParameter, ctlControl, sSelection)
        Next
    End Sub
    ''' <summary>
    ''' The user-name overload skips sbrApplyOption and the measurement lookup and walks with the
    ''' string overload of sbrApplyParameter, which restores only CheckBox and TextBox values from
    ''' keys built with the user name. Which sbrApplyParameter overload runs is decided by the type
    ''' of the second argument.
    ''' </summary>
    Public Sub 用表格物件最後設定值(ByVal sWindowsUserName As String, ByVal frmForm As Form,
                                    ByVal sControlDocumentName As String,
                                    ByVal sSelection As String, ByVal htParameter As Hashtable)
        For Each ctlControl In frmForm.Controls
            sbrApplyParameter(frmForm, sWindowsUserName, htParameter, ctlControl, sSelection)
        Next
    End Sub
    ''' <summary>
    ''' A control's value changes only when htContainerParameter holds the key built from user name,
    ''' form name, control name and selection; otherwise the designer value stays. Stored values are
    ''' assigned with implicit conversion, so a CheckBox entry must convert to Boolean.
    ''' </summary>
    Private Sub sbrApplyParameter(ByVal frmContainerForm As Form, ByVal sWindowsUserName As String, ByVal htContainerParameter As Hashtable, ByVal ctlContainer As Control, ByVal sSelection As String)
        Select Case True
            Case Array.IndexOf(typContainer, ctlContainer.GetType) >= 0
                For Each ctlContainerControl In ctlContainer.Controls
                    sbrApplyParameter(frmContainerForm, sWindowsUserName, htContainerParameter, ctlContainerControl, sSelection)
                Next
            ' The type test is exact, so a subclass of CheckBox or TextBox is skipped here.
            Case ctlContainer.GetType Is GetType(CheckBox)
                chkCheckBox = ctlContainer
                With chkCheckBox
                    If htContainerParameter.ContainsKey(clsEagle.編散列表匙(sWindowsUserName, frmContainerForm.Name, .Name, sSelection)) Then
                        .Checked = htContainerParameter(clsEagle.編散列表匙(sWindowsUserName, frmContainerForm.Name, .Name, sSelection))
                    End If
                End With
            Case ctlContainer.GetType Is GetType(TextBox)
                With ctlContainer
                    If htContainerParameter.ContainsKey(clsEagle.編散列表匙(sWindowsUserName, frmContainerForm.Name, .Name, sSelection)) Then
                        .Text = htContainerParameter(clsEagle.編散列表匙(sWindowsUserName, frmContainerForm.Name, .Name, sSelection))
                    End If
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Unlike the user-name overload, each type test is a separate If, and the printer-name check
    ''' at the end runs for any control named cbxPrinter, whatever its type.
    ''' </summary>
    Private Sub sbrApplyParameter(ByVal frmContainerForm As Form, ByVal ORGANIZATION_ID As Integer, ByVal htContainerParameter As Hashtable, ByVal ctlContainer As Control, ByVal sSelection As String)
        If Array.IndexOf(typContainer, ctlContainer.GetType) >= 0 Then
            For Each ctlContainerControl In ctlContainer.Controls
                sbrApplyParameter(frmContainerForm, ORGANIZATION_ID, htContainerParameter, ctlContainerControl, sSelection)
            Next
        Else
            If ctlContainer.GetType Is GetType(RadioButton) Then
                radRadioButton = ctlContainer
                With radRadioButton
                    Select Case .Name
                        Case "radPortrait"
                            ' Orientation comes from clsEagle's stored flags rather than from
                            ' htContainerParameter, and only the two radio buttons with these
                            ' names are touched.
                            .Checked = clsEagle.pbPortrait
                        Case "radLandscape"
                            .Checked = clsEagle.pbLandscape
                    End Select
                End With
            End If
            If ctlContainer.GetType Is GetType(CheckBox) Then
                chkCheckBox = ctlContainer
                With chkCheckBox
                    sTEMP = clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection)
                    ' The key combines organization, form name, control name and selection, so one
                    ' control keeps separate saved values for each selection.
                    If htContainerParameter.ContainsKey(clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection)) Then
                        .Checked = htContainerParameter(clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection))
                    End If
                End With
            End If
            If ctlContainer.GetType Is GetType(TextBox) Then
                With ctlContainer
                    If htContainerParameter.ContainsKey(clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection)) Then
                        .Text = htContainerParameter(clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection))
                    End If
                End With
            End If
            If ctlContainer.GetType Is GetType(NumericUpDown) Then
                nmrNumericUpDown = ctlContainer
                With nmrNumericUpDown
                    ' The stored offsets are converted with the unit chosen earlier; a hashtable
                    ' entry for the same box then overrides the converted value because it is
                    ' applied second.
                    If .Name = "nudLeftOffset" Then .Value = clsNebula.變點為長度(clsEagle.piLeftOffset, sMeasurement)
                    If .Name = "nudTopOffset" Then .Value = clsNebula.變點為長度(clsEagle.piTopOffset, sMeasurement)
                    If htContainerParameter.ContainsKey(clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection)) Then
                        .Value = htContainerParameter(clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection))
                    End If
                End With
            End If
            ' Same rules as the NumericUpDown branch, for the RalleTro number box type.
            If ctlContainer.GetType Is GetType(RalleTro.NumberUpDown) Then
                nudNumberUpDown = ctlContainer
                With nudNumberUpDown
                    If .Name = "nudLeftOffset" Then .Value = clsNebula.變點為長度(clsEagle.piLeftOffset, sMeasurement)
                    If .Name = "nudTopOffset" Then .Value = clsNebula.變點為長度(clsEagle.piTopOffset, sMeasurement)
                    If htContainerParameter.ContainsKey(clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection)) Then
                        .Value = htContainerParameter(clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection))
                    End If
                End With
            End If
            If ctlContainer.GetType Is GetType(RalleTro.DateFormatComboBox) Then
                dtfDateFormat = ctlContainer
                With dtfDateFormat
                    sName = .Name
                    sKey = clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection)
                    If htContainerParameter.ContainsKey(clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection)) Then
                        ' The stored value is used as a list index, so it must fall within the
                        ' box's item count.
                        .SelectedIndex = htContainerParameter(clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection))
                    End If
                End With
            End If
            If ctlContainer.GetType Is GetType(FieldComboBox) Then
                fcbFieldComboBox = ctlContainer
                With fcbFieldComboBox
                    sName = .Name
                    sKey = clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection)
                    If htContainerParameter.ContainsKey(clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection)) Then
                        sValue = htContainerParameter(clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection))
                        ' The stored value goes through CInt and is matched against the combo
                        ' box's value member, so it must be an integer-convertible value.
                        .SelectedValue = CInt(htContainerParameter(clsEagle.編散列表匙(ORGANIZATION_ID, frmContainerForm.Name, .Name, sSelection)))
                    End If
                End With
            End If
            ' The printer box always takes clsEagle's stored printer name, after any other branch
            ' has run.
            If ctlContainer.Name = "cbxPrinter" Then ctlContainer.Text = clsEagle.psPrinterName
        End If
    End Sub

#Region "Debug"
    ''' <summary>
    ''' Debug helper: lists every key and value of the table as "key - value" lines in one message
    ''' box titled sTitle. It writes to the shared sKey and sKeyValue fields, so their previous
    ''' contents are lost.
    ''' </summary>
    Public Sub 讀散列表內容(ByVal htReportObjectSetting As Hashtable, ByVal sTitle As String)
        sKeyValue = ""
        For Each sKey In htReportObjectSetting.Keys
            sKeyValue &= sKey & " - " & htReportObjectSetting(sKey) & vbCrLf
        Next
        MsgBox(sKeyValue, , sTitle)
    End Sub
#End Region
#End Region
#Region "DataSet to String"
    ''' <summary>
    ''' Scans the dtTranslate table for rows whose ControlName equals the given name; the last
    ''' matching row's UserText wins, and an empty string is returned when none match. The DataSet
    ''' must contain a table named dtTranslate.
    ''' </summary>
    Public Function 取用戶翻譯依物件名稱(ByVal _Translate As DataSet, ByVal _ControlName As String) As String
        Dim rwTranslateRow As DataRow
        取用戶翻譯依物件名稱 = ""
        For Each rwTranslateRow In _Translate.Tables("dtTranslate").Rows
            If _ControlName = CStr(rwTranslateRow("ControlName")) Then 取用戶翻譯依物件名稱 = rwTranslateRow("UserText")
        Next
    End Function
    ''' <summary>
    ''' Same scan as 取用戶翻譯依物件名稱 but returns ShortForm, again from the last matching row, or an empty
    ''' string when none match.
    ''' </summary>
    Public Function 取翻譯縮寫依物件名稱(ByVal _Translate As DataSet, ByVal _ControlName As String) As String
        Dim rwTranslateRow As DataRow
        取翻譯縮寫依物件名稱 = ""
        For Each rwTranslateRow In _Translate.Tables("dtTranslate").Rows
            If _ControlName = CStr(rwTranslateRow("ControlName")) Then
                取翻譯縮寫依物件名稱 = rwTranslateRow("ShortForm")
            End If
        Next
    End Function
#End Region
    ''' <summary>
    ''' Estimates in pixels how wide a control must be to show sText: 6.5 per character plus a fixed
    ''' allowance by control type, 16 for CheckBox, 15 for RadioButton, 5 for Button and 0 for Label
    ''' or any other type. The allowance sits in the function's return variable until the formula
    ''' adds it. Math.Round rounds halves to even, so "Save" on a Button gives 4 × 6.5 + 5 = 31, and
    ''' a 9-character CheckBox text gives 74.5, rounded to 74. Empty text or a missing control gives
    ''' 0.
    ''' </summary>
    Public Function 取字句所需物件長度(ByVal sText As String, ByVal ctlControl As Control) As Integer
        Select Case True
            Case sText <> "" And Not ctlControl Is Nothing
                If ctlControl.GetType Is GetType(Label) Then 取字句所需物件長度 = 0
                If ctlControl.GetType Is GetType(CheckBox) Then 取字句所需物件長度 = 16
                If ctlControl.GetType Is GetType(RadioButton) Then 取字句所需物件長度 = 15
                If ctlControl.GetType Is GetType(Button) Then 取字句所需物件長度 = 5
                取字句所需物件長度 = Math.Round(sText.Length * 6.5 + 取字句所需物件長度)
            Case Else
                取字句所需物件長度 = 0
        End Select
    End Function
    ''' <summary>
    ''' Returns what clsNebula.取最後資料 gives for the control's full type name with '.' as the
    ''' separator.
    ''' </summary>
    Public Function 取表格物件種類名(ByVal ctlControl As Control) As String
        If ctlControl.GetType.ToString = "" Then
            取表格物件種類名 = ""
        Else
            取表格物件種類名 = clsNebula.取最後資料(ctlControl.GetType.ToString, New Char() {"."c})
        End If
    End Function
    ''' <summary>
    ''' Returns the text of lordatraVersion. When the report has no such object, the value left from
    ''' an earlier call is returned.
    ''' </summary>
    Public Function 取報告版本(ByVal _ReportFile As String) As String
        ' 載入報告 builds a new report instance for the name; an unknown name gives an rpError
        ' instance, which is then scanned like any other report.
        Dim _TargetReport As ReportDocument = 載入報告(_ReportFile)
        If Not _TargetReport Is Nothing Then
            For Each objReportObject In _TargetReport.ReportDefinition.ReportObjects
                If objReportObject.Kind = ReportObjectKind.TextObject Then
                    objTextObject = CType(objReportObject, TextObject)
                    ' Only a text object with exactly this name supplies the version, and when
                    ' several exist the last one visited wins.
                    If objTextObject.Name = "lordatraVersion" Then sReportVersion = objTextObject.Text
                End If
            Next
            Return sReportVersion
        Else : Return ""
        End If
    End Function
    ''' <summary>
    ''' Changes the font name of every text and field object in the setting table, leaving out the
    ''' three internal version, copyright and character width text objects. Existing entries
    ''' have only part 4 replaced. Missing entries are built from the object's present layout with
    ''' an empty colour, for example "120|240|2000|240|Arial|10|1||DefaultAlign|0|True". A blank
    ''' font name changes nothing, and Nothing is replaced by a table holding one "Dummy" entry. An
    ''' exception returns the table as far as it got.
    ''' </summary>
    Public Function 換所有報告物件字型(ByVal htReportObjectSetting As Hashtable, ByVal _
                                        _TargetReport As ReportDocument, ByVal sNewFontName As String) As Hashtable
        Dim _Error As Exception
        ' A blank or all-space font name leaves every entry untouched.
        If sNewFontName.Trim <> "" Then
            Try
                For Each objReportObject In _TargetReport.ReportDefinition.ReportObjects
                    Select Case objReportObject.Kind
                        Case ReportObjectKind.TextObject
                            objTextObject = DirectCast(objReportObject, TextObject)
                            With objTextObject
                                If Not (.Name = "lordatraVersion" Or
                                        .Name = "lordatraCopyright" Or
                                        .Name = "lordatraMeasureCharacterWidth") Then
                                    If htReportObjectSetting.ContainsKey(.Name) Then
                                        ' An existing entry keeps its position, size, style,
                                        ' alignment, decimals and visibility; only the font name
                                        ' part is replaced.
                                        sNewValue = 改報告物件設定內容(htReportObjectSetting.Item(.Name), eObject.FontName, sNewFontName.Trim)
                                    Else
                                        sNewValue = .Left & "|" & .Top & "|" & .Width & "|" & .Height & _
                                                    "|" & sNewFontName & "|" & .Font.Size & _
                                                    "|" & .Font.Style.GetHashCode & "||" & _
                                                    .ObjectFormat.HorizontalAlignment.ToString & "|0|" & Not .ObjectFormat.EnableSuppress
                                    End If
                                    clsNebula.維散列表(htReportObjectSetting, .Name, sNewValue)
                                End If
                            End With
                        Case ReportObjectKind.FieldObject
                            objFieldObject = DirectCast(objReportObject, FieldObject)
                            With objFieldObject
                                Try
                                    ' Field objects without a numeric format throw here and are
                                    ' built with 0 decimal places.
                                    iDecimalPlace = .FieldFormat.NumericFormat.DecimalPlaces
                                Catch _Error
                                    iDecimalPlace = 0
                                End Try
                                If htReportObjectSetting.ContainsKey(.Name) Then
                                    sNewValue = 改報告物件設定內容(htReportObjectSetting.Item(.Name), eObject.FontName, sNewFontName.Trim)
                                Else
                                    sNewValue = .Left & "|" & .Top & "|" & .Width & "|" & .Height & _
                                                        "|" & sNewFontName & "|" & .Font.Size & "|" & .Font.Style.GetHashCode & _
                                                        "||" & .ObjectFormat.HorizontalAlignment.ToString & "|" & iDecimalPlace & _
                                                        "|" & Not .ObjectFormat.EnableSuppress
                                End If
                                clsNebula.維散列表(htReportObjectSetting, .Name, sNewValue)
                            End With
                    End Select
                Next
                Return htReportObjectSetting
            Catch _Error
                Return htReportObjectSetting
            End Try
        Else
            If htReportObjectSetting Is Nothing Then
                htReportObjectSetting = New Hashtable
                htReportObjectSetting.Add("Dummy", "Preload to avoid error due to nothing")
            End If
            Return htReportObjectSetting
        End If
    End Function
    ''' <summary>
    ''' Sets the decimal part of every field object's setting from its name, using the values given
    ''' through the write-only properties: names matching Percent get the percent places, then the
    ''' currency word list, then quantity words split by material or product context, and otherwise
    ''' Cost or Price. A field matching none keeps the report's own decimal places. Missing entries
    ''' are built from the object's present layout. An error on one field skips only that field; an
    ''' error in the loop itself returns the table as far as it got.
    ''' </summary>
    Public Function 換數目報告物件小數點(ByVal htReportObjectSetting As Hashtable, ByVal _
                                        _TargetReport As ReportDocument) As Hashtable
        Dim _Error As Exception
        Try
            For Each objReportObject In _TargetReport.ReportDefinition.ReportObjects
                If objReportObject.Kind = ReportObjectKind.FieldObject Then
                    objFieldObject = DirectCast(objReportObject, FieldObject)
                    With objFieldObject
                        Try
                            iDecimalPlace = .FieldFormat.NumericFormat.DecimalPlaces
                            ' Order settles overlaps: a name matched by the Percent check never
                            ' reaches the currency list, and a currency match never reaches the
                            ' quantity check.
                            If clsNebula.查句子含字(.Name, New String() {"Percent"}) Then
                                iDecimalPlace = iPercentDecimal
                            ElseIf clsNebula.查句子含字(.Name, _
                                                        New String() {"DiscountSum", "Amount", "InstBalance", "InstReceived", _
                                                                      "InstPaid", "Deposit", "TransactBalance", "CurrencyBalance", _
                                                                      "Extended", "Debit", "Credit", "Fee"}) Then
                                iDecimalPlace = iCurrencyDecimal
                            ElseIf clsNebula.查句子含字(.Name, New String() {"Quantity", "Balance", "Volume", "MOQ", "Stock"}) Then
                                ' Both sub-checks run, so a quantity name matching both a material
                                ' word and a product word ends with the product places, and one
                                ' matching neither keeps the report's own places.
                                If clsNebula.查句子含字(.Name, New String() {"Material", "Purchase", "Receive", "Buy", "Return"}) Then
                                    iDecimalPlace = iMaterialQuantityDecimal
                                End If
                                If clsNebula.查句子含字(.Name, New String() {"Product", "Order", "Delivery", "Sale"}) Then
                                    iDecimalPlace = iProductQuantityDecimal
                                End If
                            Else
                                ' Price is checked after Cost, so a name matching both gets the
                                ' unit price places.
                                If clsNebula.查句子含字(.Name, New String() {"Cost"}) Then
                                    iDecimalPlace = iUnitCostDecimal
                                End If
                                If clsNebula.查句子含字(.Name, New String() {"Price"}) Then
                                    iDecimalPlace = iUnitPriceDecimal
                                End If
                            End If
                            If htReportObjectSetting.ContainsKey(.Name) Then
                                ' An existing entry keeps everything except part 9, the decimal
                                ' places.
                                sNewValue = 改報告物件設定內容(htReportObjectSetting.Item(.Name), eObject.DecimalPlace, iDecimalPlace.ToString)
                            Else
                                sNewValue = .Left & "|" & .Top & "|" & .Width & "|" & .Height & _
                                                    "|" & .Font.Name & "|" & .Font.Size & "|" & .Font.Style.GetHashCode & _
                                                    "||" & .ObjectFormat.HorizontalAlignment.ToString & "|" & iDecimalPlace & _
                                                    "|" & Not .ObjectFormat.EnableSuppress
                            End If
                            clsNebula.維散列表(htReportObjectSetting, .Name, sNewValue)
                        Catch _Error

                        End Try
                    End With
                End If
            Next
            Return htReportObjectSetting
        Catch _Error
            Return htReportObjectSetting
        End Try
    End Function
    ''' <summary>
    ''' Shows or hides a report section. An existing entry keyed by the trimmed section name has
    ''' only its ShowObject part replaced; otherwise a new entry is built with zero position and
    ''' width, the section's height, blank font and alignment, and the visibility flag, for example
    ''' "0|0|0|480||0|0|||0|False" for a section 480 high being hidden. The entry is written with
    ''' clsNebula.維散列表 and the table is returned.
    ''' </summary>
    Public Function 維散列表_改報告區域設定(ByVal htReportObjectSetting As Hashtable,
                                            ByVal _TargetReport As ReportDocument,
                                            ByVal sSection As String, ByVal bShowSection As Boolean) As Hashtable
        ' The section name is trimmed both for the lookup and for the key written back, so keys
        ' never carry surrounding spaces.
        If htReportObjectSetting.ContainsKey(sSection.Trim) Then
            sNewValue = 改報告物件設定內容(htReportObjectSetting.Item(sSection.Trim), eObject.ShowObject, bShowSection.ToString)
        Else
            For Each secSection In _TargetReport.ReportDefinition.Sections
                With secSection
                    If .Name = sSection.Trim Then sNewValue = "0|0|0|" & .Height & "||0|0|||0|" & bShowSection.ToString
                End With
            Next
        End If
        clsNebula.維散列表(htReportObjectSetting, sSection.Trim, sNewValue)
        Return htReportObjectSetting
    End Function
    ''' <summary>
    ''' Shows or hides the imgSignature blob: an existing entry changes only its ShowObject part,
    ''' otherwise a new one is built from the blob's position and size with blank font and alignment
    ''' fields and 0 decimals.
    ''' </summary>
    Public Function 維散列表_隱藏簽名(ByVal htReportObjectSetting As Hashtable, ByVal _
                                        _TargetReport As ReportDocument, ByVal bShowSignature As Boolean) As Hashtable
        Dim boBlob As BlobFieldObject
        Dim roRO As ReportObject
        If htReportObjectSetting.ContainsKey("imgSignature") Then
            sNewValue = 改報告物件設定內容(htReportObjectSetting.Item("imgSignature"), eObject.ShowObject, bShowSignature.ToString)
        Else
            For Each roRO In _TargetReport.ReportDefinition.ReportObjects
                If roRO.Kind = ReportObjectKind.BlobFieldObject Then
                    boBlob = DirectCast(roRO, BlobFieldObject)
                    With boBlob
                        If .Name = "imgSignature" Then sNewValue = .Left & "|" & .Top & "|" & .Width & "|" & .Height & "||0|0|||0|" & bShowSignature.ToString
                    End With
                End If
            Next
        End If
        clsNebula.維散列表(htReportObjectSetting, "imgSignature", sNewValue)
        Return htReportObjectSetting
    End Function
    ''' <summary>
    ''' Adjusts the letterhead of a report. The five logo and mark images are hidden in every case,
    ''' whatever the flag says. When the flag is True, the organization name, registration number
    ''' and location fields get fixed positions, replacing any existing entry whole; when False, an
    ''' existing entry has only ShowObject set to False and a missing one is built from the present
    ''' layout as hidden. An exception returns the table as far as it got.
    ''' </summary>
    Public Function 維散列表_隱藏報告箋頭(ByVal htReportObjectSetting As Hashtable, ByVal _
                                            _TargetReport As ReportDocument, ByVal bShowNameAddressRegNo As Boolean) As Hashtable
        Dim _Error As Exception
        Try
            For Each objReportObject In _TargetReport.ReportDefinition.ReportObjects
                Select Case objReportObject.Kind
                    Case ReportObjectKind.BlobFieldObject
                        objBlobFieldObject = DirectCast(objReportObject, BlobFieldObject)
                        With objBlobFieldObject
                            If .Name = "imgLogo" Or .Name = "imgArtisticName" Or .Name = "imgAccreditor" Or .Name = "imgCertificationBody" Or .Name = "imgTradeMark" Then
                                If htReportObjectSetting.ContainsKey(.Name) Then
                                    sNewValue = 改報告物件設定內容(htReportObjectSetting.Item(.Name), eObject.ShowObject, "False")
                                Else
                                    sNewValue = .Left & "|" & .Top & "|" & .Width & "|" & .Height & "||0|0|||0|False"
                                End If
                                clsNebula.維散列表(htReportObjectSetting, .Name, sNewValue)
                            End If
                        End With
                    Case ReportObjectKind.FieldObject
                        objFieldObject = DirectCast(objReportObject, FieldObject)
                        With objFieldObject
                            If .Name = "fieOrganizationName" Or .Name = "fieRegistrationNo" Or .Name = "fieLocationContact" Then
                                If bShowNameAddressRegNo Then
                                    Select Case .Name
                                        Case "fieOrganizationName"
                                            ' The organization name is forced to height 360 and
                                            ' font size 12 while the other two keep their own size
                                            ' and height; the registration number sits on the same
                                            ' top line at left 4440, and the location line starts
                                            ' at top 360, directly under the name.
                                            sNewValue = "720|0|" & .Width & "|360|" & .Font.Name & "|12|" & .Font.Style.GetHashCode & "||" & .ObjectFormat.HorizontalAlignment.ToString & "|" & iDecimalPlace & "|True"
                                        Case "fieRegistrationNo"
                                            sNewValue = "4440|0|" & .Width & "|" & .Height & "|" & .Font.Name & "|" & .Font.Size & "|" & .Font.Style.GetHashCode & "||" & .ObjectFormat.HorizontalAlignment.ToString & "|" & iDecimalPlace & "|True"
                                        Case "fieLocationContact"
                                            sNewValue = "720|360|" & .Width & "|" & .Height & "|" & .Font.Name & "|" & .Font.Size & "|" & .Font.Style.GetHashCode & "||" & .ObjectFormat.HorizontalAlignment.ToString & "|" & iDecimalPlace & "|True"
                                    End Select
                                ElseIf htReportObjectSetting.ContainsKey(.Name) Then
                                    sNewValue = 改報告物件設定內容(htReportObjectSetting.Item(.Name), eObject.ShowObject, "False")
                                Else
                                    sNewValue = .Left & "|" & .Top & "|" & .Width & "|" & .Height & "|" & .Font.Name & "|" & .Font.Size & "|" & .Font.Style.GetHashCode & "||" & .ObjectFormat.HorizontalAlignment.ToString & "|" & iDecimalPlace & "|False"
                                End If
                                clsNebula.維散列表(htReportObjectSetting, .Name, sNewValue)
                            End If
                        End With
                End Select
            Next
            Return htReportObjectSetting
        Catch _Error
            Return htReportObjectSetting
        End Try
    End Function
    ''' <summary>
    ''' Envelope form of the letterhead method: the same five images are always hidden, and when
    ''' shown the title, organization and address fields are stacked at left 120 with tops 240, 480
    ''' and 720, each line starting 240 below the previous one. Hiding follows the same rules as
    ''' 維散列表_隱藏報告箋頭.
    ''' </summary>
    Public Function 維散列表_隱藏信封箋頭(ByVal htReportObjectSetting As Hashtable, ByVal _
                                            _TargetReport As ReportDocument, ByVal bShowNameAddressRegNo As Boolean) As Hashtable
        Dim _Error As Exception
        Try
            For Each objReportObject In _TargetReport.ReportDefinition.ReportObjects
                Select Case objReportObject.Kind
                    Case ReportObjectKind.BlobFieldObject
                        objBlobFieldObject = DirectCast(objReportObject, BlobFieldObject)
                        With objBlobFieldObject
                            If .Name = "imgLogo" Or .Name = "imgArtisticName" Or .Name = "imgAccreditor" Or .Name = "imgCertificationBody" Or .Name = "imgTradeMark" Then
                                If htReportObjectSetting.ContainsKey(.Name) Then
                                    sNewValue = 改報告物件設定內容(htReportObjectSetting.Item(.Name), eObject.ShowObject, "False")
                                Else
                                    sNewValue = .Left & "|" & .Top & "|" & .Width & "|" & .Height & "||0|0|||0|False"
                                End If
                                clsNebula.維散列表(htReportObjectSetting, .Name, sNewValue)
                            End If
                        End With
                    Case ReportObjectKind.FieldObject
                        objFieldObject = DirectCast(objReportObject, FieldObject)
                        With objFieldObject
                            If .Name = "infTitle" Or .Name = "infOrganization" Or .Name = "infAddress" Then
                                If bShowNameAddressRegNo Then
                                    Select Case .Name
                                        Case "infTitle"
                                            sNewValue = "120|240|" & .Width & "|" & .Height & "|" & .Font.Name & "|" & .Font.Size & "|" & .Font.Style.GetHashCode & "||" & .ObjectFormat.HorizontalAlignment.ToString & "|" & iDecimalPlace & "|True"
                                        Case "infOrganization"
                                            sNewValue = "120|480|" & .Width & "|" & .Height & "|" & .Font.Name & "|" & .Font.Size & "|" & .Font.Style.GetHashCode & "||" & .ObjectFormat.HorizontalAlignment.ToString & "|" & iDecimalPlace & "|True"
                                        Case "infAddress"
                                            sNewValue = "120|720|" & .Width & "|" & .Height & "|" & .Font.Name & "|" & .Font.Size & "|" & .Font.Style.GetHashCode & "||" & .ObjectFormat.HorizontalAlignment.ToString & "|" & iDecimalPlace & "|True"
                                    End Select
                                ElseIf htReportObjectSetting.ContainsKey(.Name) Then
                                    sNewValue = 改報告物件設定內容(htReportObjectSetting.Item(.Name), eObject.ShowObject, "False")
                                Else
                                    sNewValue = .Left & "|" & .Top & "|" & .Width & "|" & .Height & "|" & .Font.Name & "|" & .Font.Size & "|" & .Font.Style.GetHashCode & "||" & .ObjectFormat.HorizontalAlignment.ToString & "|" & iDecimalPlace & "|False"
                                End If
                                clsNebula.維散列表(htReportObjectSetting, .Name, sNewValue)
                            End If
                        End With
                End Select
            Next
            Return htReportObjectSetting
        Catch _Error
            Return htReportObjectSetting
        End Try
    End Function
    ''' <summary>
    ''' Replaces one part of a pipe-separated setting string and rebuilds it. Example:
    ''' "120|240|2000|240|Arial|10|1||DefaultAlign|0|True" with FontName and "Tahoma" gives
    ''' "120|240|2000|240|Tahoma|10|1||DefaultAlign|0|True". A blank string returns "". If the
    ''' string has fewer parts than the target index needs, no part matches and the string comes
    ''' back unchanged; nothing is appended.
    ''' </summary>
    Public Function 改報告物件設定內容(ByVal sOriginalValue As String, ByVal eReportObject As clsMDIClass.eObject, ByVal sNewContent As String) As String
        Dim sEachPart() As String
        Dim iObjectLocation As Integer
        Select Case eReportObject
            Case eObject.Left
                iObjectLocation = 0
            Case eObject.Top
                iObjectLocation = 1
            Case eObject.Width
                iObjectLocation = 2
            Case eObject.Height
                iObjectLocation = 3
            Case eObject.FontName
                iObjectLocation = 4
            Case eObject.FontSize
                iObjectLocation = 5
            Case eObject.FontStyleCode
                iObjectLocation = 6
            Case eObject.FontColor
                iObjectLocation = 7
            Case eObject.Alignment
                iObjectLocation = 8
            Case eObject.DecimalPlace
                iObjectLocation = 9
            Case eObject.ShowObject
                iObjectLocation = 10
        End Select
        ' iCount is a local, so it starts at 0 on every call.
        Dim iCount As Integer
        If sOriginalValue.Trim <> "" Then
            Dim sTemplate As String = ""
            sEachPart = sOriginalValue.Split("|")
            For Each sPart As String In sEachPart
                If iCount = iObjectLocation Then
                    sTemplate &= sNewContent & "|"
                Else
                    sTemplate &= sPart & "|"
                End If
                iCount += 1
            Next
            ' Every part, the last included, was followed by "|", so the final separator is cut
            ' off here.
            sTemplate = sTemplate.Substring(0, sTemplate.Length - 1)
            Return sTemplate
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Reads one part of the setting stored under sKey. A present key is trimmed, split on "|" and
    ''' the part at the eObject index returned, so the stored string must have at least that many
    ''' parts or an index error is raised. A missing key gives a default per part: 0 for positions,
    ''' sizes, style code and decimals, Times New Roman at size 10, an empty colour, DefaultAlign,
    ''' and "False" for ShowObject, so an unsaved object reads as hidden.
    ''' </summary>
    Public Function 取報告物件設定內容(ByVal htReportObjectSetting As Hashtable, ByVal sKey As String, ByVal eReportObject As clsMDIClass.eObject) As String
        Dim sEachPart() As String
        Dim iObjectLocation As Integer
        Select Case eReportObject
            Case eObject.Left
                iObjectLocation = 0
            Case eObject.Top
                iObjectLocation = 1
            Case eObject.Width
                iObjectLocation = 2
            Case eObject.Height
                iObjectLocation = 3
            Case eObject.FontName
                iObjectLocation = 4
            Case eObject.FontSize
                iObjectLocation = 5
            Case eObject.FontStyleCode
                iObjectLocation = 6
            Case eObject.FontColor
                iObjectLocation = 7
            Case eObject.Alignment
                iObjectLocation = 8
            Case eObject.DecimalPlace
                iObjectLocation = 9
            Case eObject.ShowObject
                iObjectLocation = 10
        End Select
        If htReportObjectSetting.ContainsKey(sKey) Then
            sEachPart = htReportObjectSetting.Item(sKey).ToString.Trim.Split("|")
            Return sEachPart(iObjectLocation)
        Else
            Select Case eReportObject
                Case eObject.Left
                    Return "0"
                Case eObject.Top
                    Return "0"
                Case eObject.Width
                    Return "0"
                Case eObject.Height
                    Return "0"
                Case eObject.FontName
                    Return "Times New Roman"
                Case eObject.FontSize
                    Return "10"
                Case eObject.FontStyleCode
                    Return "0"
                Case eObject.FontColor
                    Return ""
                Case eObject.Alignment
                    Return "DefaultAlign"
                Case eObject.DecimalPlace
                    Return "0"
                Case eObject.ShowObject
                    Return "False"
                Case Else
                    Return "0"
            End Select
        End If
    End Function
    ''' <summary>
    ''' Counts licensed modules; a missing key counts as not licensed. Exactly one gives "LORDATRA "
    ''' plus that module's name and stores "Single Module" as "True". With five modules, a licensed
    ''' Purchasing gives the Inventory Suite name. Every other count, including zero, gives Business
    ''' Suite.
    ''' </summary>
    Public Function 取程式名稱(ByVal htConfig As Hashtable) As String
        Dim iPurchaseInvoiceSale As Integer
        Dim iInventoryFinanceContact As Integer
        Dim iAllModule As Integer
        Dim sName As String = ""
        ' Each licensed module overwrites sName, so when exactly one is licensed sName holds that
        ' module's name; with any other count sName is not used.
        If htConfig("Purchasing2Lic") Then
            iAllModule += 1
            iPurchaseInvoiceSale += 1
            sName = "Purchasing 2"
        End If
        If htConfig("Invoicing2Lic") Then
            iAllModule += 1
            iPurchaseInvoiceSale += 1
            sName = "Invoicing 2"
        End If
        If htConfig("Inventory2Lic") Then
            iAllModule += 1
            iInventoryFinanceContact += 1
            sName = "Inventory 2"
        End If
        If htConfig("ProductSale2Lic") Then
            iAllModule += 1
            iPurchaseInvoiceSale += 1
            sName = "Product Sale 2"
        End If
        If htConfig("FinanceTool2Lic") Then
            iAllModule += 1
            iInventoryFinanceContact += 1
            sName = "Finance Tool 2"
        End If
        If htConfig("Contact2Lic") Then
            iAllModule += 1
            iInventoryFinanceContact += 1
            sName = "Contact 2"
        End If
        If iAllModule = 1 Then
            htConfig = clsNebula.維散列表(htConfig, "Single Module", "True")
            Return "LORDATRA " & sName
        Else
            htConfig = clsNebula.維散列表(htConfig, "Single Module", "False")
            Select Case iAllModule
                Case 5
                    If htConfig("Purchasing2Lic") Then Return "LORDATRA Inventory Suite 2" Else Return "LORDATRA Business Suite 2"
                Case Else
                    Return "LORDATRA Business Suite 2"
            End Select
        End If
    End Function
    ''' <summary>
    ''' Counts licensed modules in the same way as 取程式名稱; every branch, and the result for any count
    ''' other than one, yields product ID 9.
    ''' </summary>
    Public Function 取程式產品證(ByVal htConfig As Hashtable) As Integer
        Dim iPurchaseInvoiceSale As Integer
        Dim iInventoryFinanceContact As Integer
        Dim iAllModule As Integer
        Dim iProductID As Integer = 9
        If htConfig("Purchasing2Lic") Then
            iAllModule += 1
            iPurchaseInvoiceSale += 1
            iProductID = 9
        End If
        If htConfig("Invoicing2Lic") Then
            iAllModule += 1
            iPurchaseInvoiceSale += 1
            iProductID = 9
        End If
        If htConfig("Inventory2Lic") Then
            iAllModule += 1
            iInventoryFinanceContact += 1
            iProductID = 9
        End If
        If htConfig("ProductSale2Lic") Then
            iAllModule += 1
            iPurchaseInvoiceSale += 1
            iProductID = 9
        End If
        If htConfig("FinanceTool2Lic") Then
            iAllModule += 1
            iInventoryFinanceContact += 1
            iProductID = 9
        End If
        If htConfig("Contact2Lic") Then
            iAllModule += 1
            iInventoryFinanceContact += 1
            iProductID = 9
        End If
        If iAllModule = 1 Then
            Return iProductID
        Else
            Return 9
        End If
    End Function
    ''' <summary>
    ''' Describes the licensed modules in two groups: Purchasing, Invoicing and Product Sale, and
    ''' Inventory, Finance Tool and Contact. A full group gets its fixed list text, a partial group
    ''' joins its names with " &amp; " in that order, and two non-empty groups are joined with "
    ''' with ". Example: Purchasing, Invoicing and Contact give "Purchasing &amp; Invoicing with
    ''' Contact"; all six give "All 6 modules" and none gives "No module".
    ''' </summary>
    Public Function 取程式詳情(ByVal htConfig As Hashtable) As String
        Dim iPurchaseInvoiceSale As Integer
        Dim iInventoryFinanceContact As Integer
        Dim iAllModule As Integer
        Dim sPurchaseInvoiceSale As String = ""
        Dim sInventoryFinanceContact As String = ""
        If htConfig("Purchasing2Lic") Then
            iAllModule += 1
            iPurchaseInvoiceSale += 1
        End If
        If htConfig("Invoicing2Lic") Then
            iAllModule += 1
            iPurchaseInvoiceSale += 1
        End If
        If htConfig("ProductSale2Lic") Then
            iAllModule += 1
            iPurchaseInvoiceSale += 1
        End If
        If htConfig("Inventory2Lic") Then
            iAllModule += 1
            iInventoryFinanceContact += 1
        End If
        If htConfig("FinanceTool2Lic") Then
            iAllModule += 1
            iInventoryFinanceContact += 1
        End If
        If htConfig("Contact2Lic") Then
            iAllModule += 1
            iInventoryFinanceContact += 1
        End If
        ' A group counter above 2 means all three of its modules are licensed.
        If iPurchaseInvoiceSale > 2 And iInventoryFinanceContact > 2 Then
            Return "All 6 modules"
        End If
        If iPurchaseInvoiceSale > 2 Then
            sPurchaseInvoiceSale = "Purchasing, Invoicing & Product Sale"
        ElseIf iPurchaseInvoiceSale >= 1 Then
            If htConfig("Purchasing2Lic") Then sPurchaseInvoiceSale = "Purchasing"
            If htConfig("Invoicing2Lic") Then
                If sPurchaseInvoiceSale = "" Then
                    sPurchaseInvoiceSale = "Invoicing"
                Else : sPurchaseInvoiceSale &= " & Invoicing"
                End If
            End If
            If htConfig("ProductSale2Lic") Then
                If sPurchaseInvoiceSale = "" Then
                    sPurchaseInvoiceSale = "Product Sale"
                Else : sPurchaseInvoiceSale &= " & Product Sale"
                End If
            End If
        Else
            sPurchaseInvoiceSale = ""
        End If
        If iInventoryFinanceContact > 2 Then
            sInventoryFinanceContact = "Inventory, Finance Tool & Contact"
        ElseIf iInventoryFinanceContact >= 1 Then
            If htConfig("Inventory2Lic") Then
                If sInventoryFinanceContact = "" Then sInventoryFinanceContact = "Inventory"
            End If
            If htConfig("FinanceTool2Lic") Then
                If sInventoryFinanceContact = "" Then
                    sInventoryFinanceContact = "Finance Tool"
                Else : sInventoryFinanceContact &= " & Finance Tool"
                End If
            End If
            If htConfig("Contact2Lic") Then
                If sInventoryFinanceContact = "" Then
                    sInventoryFinanceContact = "Contact"
                Else : sInventoryFinanceContact &= " & Contact"
                End If
            End If
        Else
            sInventoryFinanceContact = ""
        End If
        ' When only one group has modules, its text is returned alone, since the other string is
        ' empty.
        If iPurchaseInvoiceSale = 0 And iInventoryFinanceContact = 0 Then
            Return "No module"
        ElseIf iPurchaseInvoiceSale = 0 Or iInventoryFinanceContact = 0 Then
            Return sPurchaseInvoiceSale & sInventoryFinanceContact
        Else
            Return sPurchaseInvoiceSale & " with " & sInventoryFinanceContact
        End If
    End Function
    ''' <summary>
    ''' Creates a new, unshown instance of the form named by sFormFile on each call. The key
    ''' "mdiBusinessSuite" yields mdiBusinessSuite2, and any name not listed yields a frmError
    ''' instance rather than Nothing, so callers always receive a form. A new form type must be
    ''' added here before this method can return it by name.
    ''' </summary>
    Public Function 載入表格(ByVal sFormFile As String) As Form
        Select Case sFormFile
            Case "mdiBusinessSuite"
                Return New mdiBusinessSuite2
            Case "frmDatabaseManagement"
                Return New frmDatabaseManagement
            Case "frmDatabaseSetup"
                Return New frmDatabaseSetup
            Case "frmInitialize"
                Return New frmInitialize
            Case "frmMenu"
                Return New frmMenu
            Case "frmOption"
                Return New frmOption()
            Case "frmOrganizationInformation"
                Return New frmOrganizationInformation()
            Case "frmRegistration"
                Return New frmRegistration()
            Case "frmUser"
                Return New frmUser()
            Case "frmUserList"
                Return New frmUserList()
            Case "frmBasicCompany"
                Return New frmBasicCompany()
            Case "frmBasicItem"
                Return New frmBasicItem()
            Case "frmCallWarehouseInOutQuery"
                Return New frmCallWarehouseInOutQuery()
            Case "frmChangeLabel"
                Return New frmChangeLabel()
            Case "frmChangePassword"
                Return New frmChangePassword()
            Case "frmCommonEditor"
                Return New frmCommonEditor()
            Case "frmCurrencyConverter"
                Return New frmCurrencyConverter()
            Case "frmEvent"
                Return New frmEvent()
            Case "frmGroupEmail"
                Return New frmGroupEmail()
            Case "frmHelp"
                Return New frmHelp()
            Case "frmIdentitySelecter"
                Return New frmIdentitySelecter()
            Case "frmMasterImporter"
                Return New frmMasterImporter()
            Case "frmOrganizationSelecter"
                Return New frmOrganizationSelecter()
            Case "frmStatus"
                Return New frmStatus()
            Case "frmUnit"
                Return New frmUnit()
            Case "frmAccount"
                Return New frmAccount()
            Case "frmBank"
                Return New frmBank()
            Case "frmCompany"
                Return New frmCompany()
            Case "frmCustomer"
                Return New frmCustomer()
            Case "frmDocument"
                Return New frmDocument()
            Case "frmEmployee"
                Return New frmEmployee()
            Case "frmIncharge"
                Return New frmIncharge()
            Case "frmItem"
                Return New frmItem()
            Case "frmMaterial"
                Return New frmMaterial()
            Case "frmPerson"
                Return New frmPerson()
            Case "frmPosition"
                Return New frmPosition()
            Case "frmProduct"
                Return New frmProduct()
            Case "frmSignature"
                Return New frmSignature()
            Case "frmSupplier"
                Return New frmSupplier()
            Case "frmBillPayment"
                Return New frmBillPayment()
            Case "frmCustomerInvoice"
                Return New frmCustomerInvoice()
            Case "frmCustomerInvoiceInstalment"
                Return New frmCustomerInvoiceInstalment()
            Case "frmCustomerOrder"
                Return New frmCustomerOrder()
            Case "frmDeliveryClearance"
                Return New frmDeliveryClearance()
            Case "frmDiscrepancyDebitNote"
                Return New frmDiscrepancyDebitNote()
            Case "frmDiscrepancyDispose"
                Return New frmDiscrepancyDispose()
            Case "frmDiscrepancyReplace"
                Return New frmDiscrepancyReplace()
            Case "frmDiscrepancyReturn"
                Return New frmDiscrepancyReturn()
            Case "frmInstalment"
                Return New frmInstalment()
            Case "frmInvoiceCollection"
                Return New frmInvoiceCollection()
            Case "frmMaterialBuy"
                Return New frmMaterialBuy()
            Case "frmMaterialReceive"
                Return New frmMaterialReceive()
            Case "frmMaterialWarehouse"
                Return New frmMaterialWarehouse()
            Case "frmDeliveryOrder"
                Return New frmDeliveryOrder()
            Case "frmProductSale"
                Return New frmProductSale()
            Case "frmProductStore"
                Return New frmProductStore()
            Case "frmPurchaseOrder"
                Return New frmPurchaseOrder()
            Case "frmVoucher"
                Return New frmVoucher()
            Case "frmReceivingDiscrepancy"
                Return New frmReceivingDiscrepancy()
            Case "frmRemittance"
                Return New frmRemittance()
            Case "frmStockTransfer"
                Return New frmStockTransfer()
            Case "frmSupplierBill"
                Return New frmSupplierBill()
            Case "frmSupplierBillInstalment"
                Return New frmSupplierBillInstalment()
            Case "frmAccountQuery"
                Return New frmAccountQuery()
            Case "frmBankQuery"
                Return New frmBankQuery()
            Case "frmCompanyQuery"
                Return New frmCompanyQuery()
            Case "frmCustomerInvoiceQuery"
                Return New frmCustomerInvoiceQuery()
            Case "frmCustomerOrderQuery"
                Return New frmCustomerOrderQuery()
            Case "frmCustomerQuery"
                Return New frmCustomerQuery()
            Case "frmDeliveryOrderQuery"
                Return New frmDeliveryOrderQuery()
            Case "frmEmployeeQuery"
                Return New frmEmployeeQuery()
            Case "frmExchangeRateQuery"
                Return New frmExchangeRateQuery()
            Case "frmInstalmentQuery"
                Return New frmInstalmentQuery()
            Case "frmMaterialQuery"
                Return New frmMaterialQuery()
            Case "frmMaterialBuyQuery"
                Return New frmMaterialBuyQuery()
            Case "frmMaterialCostQuery"
                Return New frmMaterialCostQuery()
            Case "frmMaterialReceiveQuery"
                Return New frmMaterialReceiveQuery()
            Case "frmMaterialWarehouseQuery"
                Return New frmMaterialWarehouseQuery()
            Case "frmPersonQuery"
                Return New frmPersonQuery()
            Case "frmProductContentQuery"
                Return New frmProductContentQuery()
            Case "frmProductPriceQuery"
                Return New frmProductPriceQuery()
            Case "frmProductQuery"
                Return New frmProductQuery()
            Case "frmProductSaleQuery"
                Return New frmProductSaleQuery()
            Case "frmProductStoreQuery"
                Return New frmProductStoreQuery()
            Case "frmPurchaseOrderQuery"
                Return New frmPurchaseOrderQuery()
            Case "frmReceivingDiscrepancyQuery"
                Return New frmReceivingDiscrepancyQuery()
            Case "frmSupplierBillQuery"
                Return New frmSupplierBillQuery()
            Case "frmSupplierQuery"
                Return New frmSupplierQuery()
            Case "frmRemittanceQuery"
                Return New frmRemittanceQuery()
            Case "frmVoucherQuery"
                Return New frmVoucherQuery()
            Case "frmAccountList"
                Return New frmAccountList()
            Case "frmBankList"
                Return New frmBankList()
            Case "frmChequeBankIn"
                Return New frmChequeBankIn()
            Case "frmChequePrinter"
                Return New frmChequePrinter()
            Case "frmCompanyList"
                Return New frmCompanyList()
            Case "frmCustomerInvoiceList"
                Return New frmCustomerInvoiceList()
            Case "frmCustomerInvoiceSheet"
                Return New frmCustomerInvoiceSheet()
            Case "frmCustomerList"
                Return New frmCustomerList()
            Case "frmCustomerOrderList"
                Return New frmCustomerOrderList()
            Case "frmCustomerOrderSheet"
                Return New frmCustomerOrderSheet()
            Case "frmDeliveryOrderList"
                Return New frmDeliveryOrderList()
            Case "frmDeliveryOrderSheet"
                Return New frmDeliveryOrderSheet()
            Case "frmEmployeeList"
                Return New frmEmployeeList()
            Case "frmEnvelopePrinter"
                Return New frmEnvelopePrinter()
            Case "frmMaterialBuyList"
                Return New frmMaterialBuyList()
            Case "frmMaterialCostList"
                Return New frmMaterialCostList()
            Case "frmMaterialList"
                Return New frmMaterialList()
            Case "frmMaterialReceiveList"
                Return New frmMaterialReceiveList()
            Case "frmMaterialStockList"
                Return New frmMaterialStockList()
            Case "frmOrganizationList"
                Return New frmOrganizationList()
            Case "frmPersonList"
                Return New frmPersonList()
            Case "frmProductContentList"
                Return New frmProductContentList()
            Case "frmProductList"
                Return New frmProductList()
            Case "frmProductOfferSheet"
                Return New frmProductOfferSheet()
            Case "frmProductPriceList"
                Return New frmProductPriceList()
            Case "frmProductSaleList"
                Return New frmProductSaleList()
            Case "frmProductSaleSheet"
                Return New frmProductSaleSheet()
            Case "frmProductStockList"
                Return New frmProductStockList()
            Case "frmPurchaseOrderList"
                Return New frmPurchaseOrderList()
            Case "frmPurchaseOrderSheet"
                Return New frmPurchaseOrderSheet()
            Case "frmVoucherSheet"
                Return New frmVoucherSheet()
            Case "frmReceivingDiscrepancySheet"
                Return New frmReceivingDiscrepancySheet()
            Case "frmSupplierBillList"
                Return New frmSupplierBillList()
            Case "frmSupplierList"
                Return New frmSupplierList()
            Case "frmTransactList"
                Return New frmTransactList()
            Case "frmReprintCustomerInvoice"
                Return New frmReprintCustomerInvoice()
            Case "frmReprintCustomerOrder"
                Return New frmReprintCustomerOrder()
            Case "frmReprintDeliveryOrder"
                Return New frmReprintDeliveryOrder()
            Case "frmReprintDiscrepancyDebitNote"
                Return New frmReprintDiscrepancyDebitNote()
            Case "frmReprintDiscrepancyReturn"
                Return New frmReprintDiscrepancyReturn()
            Case "frmReprintProductSale"
                Return New frmReprintProductSale()
            Case "frmReprintPurchaseOrder"
                Return New frmReprintPurchaseOrder()
            Case "frmReprintVoucher"
                Return New frmReprintVoucher()
            Case "frmCurrencyForex"
                Return New frmCurrencyForex()
            Case "frmOrganization"
                Return New frmOrganization()
            Case "frmPayment"
                Return New frmPayment()
            Case "frmShip"
                Return New frmShip()
            Case "frmMaterialQuote"
                Return New frmMaterialQuote()
            Case "frmProductContent"
                Return New frmProductContent()
            Case "frmProductOffer"
                Return New frmProductOffer()
            Case "frmLogin"
                Return New frmLogin()
            Case "frmReportImporter"
                Return New frmReportImporter()
            Case "frmSwitchOrganization"
                Return New frmSwitchOrganization()
            Case "frmUserOption"
                Return New frmUserOption()
            Case "frmAbout"
                Return New frmAbout
            Case "frmHowToStart"
                Return New frmHowToStart
            Case "frmLicenseAgreement"
                Return New frmLicenseAgreement
            Case "frmSupport"
                Return New frmSupport
            Case "frmWebBrowser"
                Return New frmWebBrowser
            Case Else
                Return New frmError
        End Select
    End Function
    ''' <summary>
    ''' Same pattern for reports: a new ReportDocument subclass for each known name on every call,
    ''' and rpError for any other, so the result is never Nothing.
    ''' </summary>
    Public Function 載入報告(ByVal sReportFile As String) As ReportDocument
        Select Case sReportFile
            Case "prCheque"
                Return New prCheque
            Case "prChequeBack"
                Return New prChequeBack
            Case "lsOrganizationDetail"
                Return New lsOrganizationDetail()
            Case "lsOrganizationLabel"
                Return New lsOrganizationLabel()
            Case "lsBankDetail"
                Return New lsBankDetail()
            Case "lsBankIncharge"
                Return New lsBankIncharge()
            Case "lsBankLabel"
                Return New lsBankLabel()
            Case "lsAccountByCompany"
                Return New lsAccountByCompany()
            Case "lsAccountByType"
                Return New lsAccountByType()
            Case "lsMaterialDetail"
                Return New lsMaterialDetail()
            Case "lsProductDetail"
                Return New lsProductDetail()
            Case "lsSupplierDetail"
                Return New lsSupplierDetail()
            Case "lsSupplierIncharge"
                Return New lsSupplierIncharge()
            Case "lsSupplierLabel"
                Return New lsSupplierLabel()
            Case "lsCustomerDetail"
                Return New lsCustomerDetail()
            Case "lsCustomerIncharge"
                Return New lsCustomerIncharge()
            Case "lsCustomerLabel"
                Return New lsCustomerLabel()
            Case "lsEmployeeDetail"
                Return New lsEmployeeDetail()
            Case "lsEmployeeLabel"
                Return New lsEmployeeLabel()
            Case "lsEmployeeByPosition"
                Return New lsEmployeeByPosition()
            Case "lsMaterialCostByCategory"
                Return New lsMaterialCostByCategory()
            Case "lsMaterialCostBySupplier"
                Return New lsMaterialCostBySupplier()
            Case "lsProductPriceByCategory"
                Return New lsProductPriceByCategory()
            Case "lsProductPriceByCustomer"
                Return New lsProductPriceByCustomer()
            Case "lsProductContent"
                Return New lsProductContent()
            Case "lsPurchaseOrderByCategory"
                Return New lsPurchaseOrderByCategory()
            Case "lsPurchaseOrderBySupplier"
                Return New lsPurchaseOrderBySupplier()
            Case "lsPurchaseOrderSummary"
                Return New lsPurchaseOrderSummary()
            Case "lsMaterialReceiveByMaterial"
                Return New lsMaterialReceiveByMaterial()
            Case "lsMaterialReceiveBySupplier"
                Return New lsMaterialReceiveBySupplier()
            Case "lsMaterialInOut"
                Return New lsMaterialInOut()
            Case "lsMaterialStock"
                Return New lsMaterialStock()
            Case "lsMaterialStockValue"
                Return New lsMaterialStockValue()
            Case "lsSupplierBill"
                Return New lsSupplierBill()
            Case "lsMaterialBuyByCategory"
                Return New lsMaterialBuyByCategory()
            Case "lsMaterialBuyByEmployee"
                Return New lsMaterialBuyByEmployee()
            Case "lsMaterialBuyBySupplier"
                Return New lsMaterialBuyBySupplier()
            Case "lsMaterialBuySummary"
                Return New lsMaterialBuySummary()
            Case "rcDiscrepancyDispose"
                Return New rcDiscrepancyDispose()
            Case "lsCustomerOrderByCategory"
                Return New lsCustomerOrderByCategory()
            Case "lsCustomerOrderByCustomer"
                Return New lsCustomerOrderByCustomer()
            Case "lsCustomerOrderByEmployee"
                Return New lsCustomerOrderByEmployee()
            Case "lsCustomerOrderSummary"
                Return New lsCustomerOrderSummary()
            Case "lsDeliveryOrderByProduct"
                Return New lsDeliveryOrderByProduct()
            Case "lsDeliveryOrderByCustomer"
                Return New lsDeliveryOrderByCustomer()
            Case "lsProductInOut"
                Return New lsProductInOut()
            Case "lsProductStock"
                Return New lsProductStock()
            Case "lsProductStockValue"
                Return New lsProductStockValue()
            Case "lsCustomerInvoice"
                Return New lsCustomerInvoice()
            Case "lsProductSaleByCategory"
                Return New lsProductSaleByCategory()
            Case "lsProductSaleByCustomer"
                Return New lsProductSaleByCustomer()
            Case "lsProductSaleByEmployee"
                Return New lsProductSaleByEmployee()
            Case "lsProductSaleSummary"
                Return New lsProductSaleSummary()
            Case "lsTransactByAccount"
                Return New lsTransactByAccount()
            Case "lsTransactByCompany"
                Return New lsTransactByCompany()
            Case "lsAccessLevel"
                Return New lsAccessLevel
            Case "lsUserAccess"
                Return New lsUserAccess
            Case "prEnvelope_10"
                Return New prEnvelope_10
            Case "prEnvelope_C4"
                Return New prEnvelope_C4
            Case "prEnvelope_C5"
                Return New prEnvelope_C5
            Case "prEnvelope_C6"
                Return New prEnvelope_C6
            Case "shLetterHead"
                Return New shLetterHead
            Case "shProductOffer"
                Return New shProductOffer
            Case "shProductStandardPrice"
                Return New shProductStandardPrice
            Case "shPurchaseOrder"
                Return New shPurchaseOrder
            Case "shReceiveDiscrepancy"
                Return New shReceiveDiscrepancy
            Case "shDiscrepancyDebitNote"
                Return New shDiscrepancyDebitNote
            Case "shDiscrepancyReturn"
                Return New shDiscrepancyReturn
            Case "shCustomerOrder"
                Return New shCustomerOrder
            Case "shDeliveryOrder"
                Return New shDeliveryOrder
            Case "shCustomerInvoice"
                Return New shCustomerInvoice
            Case "shProductSale"
                Return New shProductSale
            Case "shPaymentVoucher"
                Return New shPaymentVoucher
            Case "shReceipt"
                Return New shReceipt
            Case Else
                Return New rpError
        End Select
    End Function
#End Region
#Region "String to Windows Form"
    ''' <summary>
    ''' Clears pgrdDataGrid and then sets it when the control's exact runtime type is one of the
    ''' listed grid classes; a subclass of one of them, or a plain DataGrid, leaves it Nothing. The
    ''' translate walkers read the field right after calling this, so a grid type left off this list
    ''' never gets its caption or column headers translated.
    ''' </summary>
    Public Sub 換控制為格表(ByVal ctlDataGrid As Control)
        pgrdDataGrid = Nothing
        If ctlDataGrid.GetType Is GetType(CategoryGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, CategoryGrid)
        If ctlDataGrid.GetType Is GetType(DepartmentGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, DepartmentGrid)
        If ctlDataGrid.GetType Is GetType(FieldGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, FieldGrid)
        If ctlDataGrid.GetType Is GetType(ReportSettingGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, ReportSettingGrid)
        If ctlDataGrid.GetType Is GetType(CurrencyForexGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, CurrencyForexGrid)
        If ctlDataGrid.GetType Is GetType(OrganizationGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, OrganizationGrid)
        If ctlDataGrid.GetType Is GetType(PaymentGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, PaymentGrid)
        If ctlDataGrid.GetType Is GetType(ShipGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, ShipGrid)
        If ctlDataGrid.GetType Is GetType(AccountGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, AccountGrid)
        If ctlDataGrid.GetType Is GetType(BankGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, BankGrid)
        If ctlDataGrid.GetType Is GetType(CompanyGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, CompanyGrid)
        If ctlDataGrid.GetType Is GetType(CustomerGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, CustomerGrid)
        If ctlDataGrid.GetType Is GetType(EmployeeGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, EmployeeGrid)
        If ctlDataGrid.GetType Is GetType(ItemGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, ItemGrid)
        If ctlDataGrid.GetType Is GetType(InchargeGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, InchargeGrid)
        If ctlDataGrid.GetType Is GetType(MaterialGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, MaterialGrid)
        If ctlDataGrid.GetType Is GetType(PersonGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, PersonGrid)
        If ctlDataGrid.GetType Is GetType(PositionGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, PositionGrid)
        If ctlDataGrid.GetType Is GetType(ProductGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, ProductGrid)
        If ctlDataGrid.GetType Is GetType(SupplierGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, SupplierGrid)
        If ctlDataGrid.GetType Is GetType(UserGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, UserGrid)
        If ctlDataGrid.GetType Is GetType(MaterialCostGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, MaterialCostGrid)
        If ctlDataGrid.GetType Is GetType(ProductContentGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, ProductContentGrid)
        If ctlDataGrid.GetType Is GetType(ProductPriceGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, ProductPriceGrid)
        If ctlDataGrid.GetType Is GetType(BillPaymentGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, BillPaymentGrid)
        If ctlDataGrid.GetType Is GetType(MaterialReceiveGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, MaterialReceiveGrid)
        If ctlDataGrid.GetType Is GetType(PurchaseInstalmentGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, PurchaseInstalmentGrid)
        If ctlDataGrid.GetType Is GetType(PurchaseOrderGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, PurchaseOrderGrid)
        If ctlDataGrid.GetType Is GetType(SupplierBillGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, SupplierBillGrid)
        If ctlDataGrid.GetType Is GetType(WarehouseGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, WarehouseGrid)
        If ctlDataGrid.GetType Is GetType(MaterialBuyGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, MaterialBuyGrid)
        If ctlDataGrid.GetType Is GetType(ReceiveDiscrepancyGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, ReceiveDiscrepancyGrid)
        If ctlDataGrid.GetType Is GetType(CustomerInvoiceGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, CustomerInvoiceGrid)
        If ctlDataGrid.GetType Is GetType(CustomerOrderGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, CustomerOrderGrid)
        If ctlDataGrid.GetType Is GetType(DeliveryOrderGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, DeliveryOrderGrid)
        If ctlDataGrid.GetType Is GetType(InvoiceCollectionGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, InvoiceCollectionGrid)
        If ctlDataGrid.GetType Is GetType(OrderInstalmentGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, OrderInstalmentGrid)
        If ctlDataGrid.GetType Is GetType(ProductSaleGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, ProductSaleGrid)
        If ctlDataGrid.GetType Is GetType(ProductStoreGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, ProductStoreGrid)
        If ctlDataGrid.GetType Is GetType(DirectoryRecordGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, DirectoryRecordGrid)
        If ctlDataGrid.GetType Is GetType(SoftwareRecordGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, SoftwareRecordGrid)
        If ctlDataGrid.GetType Is GetType(InstalmentGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, InstalmentGrid)
        If ctlDataGrid.GetType Is GetType(RemittanceGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, RemittanceGrid)
        If ctlDataGrid.GetType Is GetType(VoucherGrid) Then pgrdDataGrid = DirectCast(ctlDataGrid, VoucherGrid)
    End Sub
#End Region
#Region "Update to New Version"
#Region "Generic"
    ''' <summary>
    ''' Brings the database up to 2.0.2 one version at a time. Each step checks the version left by
    ''' the previous one, so a 2.0.0 database runs both steps, a 2.0.1 database only the second, and
    ''' any other version skips them. In every case the form table is then refreshed from Form.xml
    ''' and UpdateSuccess becomes True if nothing threw. A status form shows the current step and is
    ''' closed in Finally on success or failure.
    ''' </summary>
    Public Sub 更新資料庫(ByVal sPresentDBVersion As String, ByVal pathConfigBin As String, ByVal htConfig As Hashtable)
        ' Earlier log text is loaded first so this run's lines are appended after it under a
        ' separator and timestamp.
        tSetupLog = clsNebula.開文件檔至字串("SetupLog.txt", NebulaClassLibrary.NebulaClass.ePOP.APPLICATION)
        tSetupLog &= vbCrLf & "===================================================="
        tSetupLog &= vbCrLf & "Database Update at " & Now
        Dim frmStatusForm As New frmStatus
        bUpdateSuccess = False
        ' The connection values are copied into clsEagle before any step, since the scripts and
        ' version changes run through it.
        With clsEagle
            .ServerName = _ServerName
            .Database = _Database
            .UserID = _UserID
            .Password = _Password
            Try
                If sPresentDBVersion = "2.0.0" Then
                    frmStatusForm.Show("Updating to 2.0.1.", "Status", 0)
                    batUpdateTo201(pathConfigBin, htConfig)
                    ' The local version advances right after each step, so a later failure message
                    ' and log line report the last version actually reached.
                    sPresentDBVersion = "2.0.1"
                    tSetupLog &= vbCrLf & "Update to 2.0.1 : Success"
                End If
                If sPresentDBVersion = "2.0.1" Then
                    frmStatusForm.Show("Updating to 2.0.2.", "Status", 0)
                    batUpdateTo202(pathConfigBin, htConfig)
                    sPresentDBVersion = "2.0.2"
                    tSetupLog &= vbCrLf & "Update to 2.0.2 : Success"
                End If
                ' The form table refresh runs whether or not any version step ran, so an
                ' up-to-date database still gets its form rows refreshed.
                sbrUpdateFormTableFromXML(202)
                sPresentTask = "Update to 2.0.2"
                bUpdateSuccess = True
                ' For an attached demo database the user is warned that its data content was not
                ' refreshed; both config values must convert to Boolean.
                If CBool(htConfig("Demo")) And CBool(htConfig("Database Attached")) Then MsgBox("Contain of demo database does not update, it is recommended to transfer the latest demo database.", , sPresentTask)
            Catch _Error As Exception
                ' A message containing "not been initialized" is reported as a missing update
                ' file; any other message is shown as it is. Both show the last version reached,
                ' and both outcomes are added to the log.
                If _Error.Message.IndexOf("not been initialized") >= 0 Then
                    MsgBox("File required for updating is missing." & vbCrLf & "Present database version: " & sPresentDBVersion, MsgBoxStyle.Critical, sPresentTask)
                Else : MsgBox(_Error.Message & vbCrLf & "Present database version: " & sPresentDBVersion, MsgBoxStyle.Critical, sPresentTask)
                End If
                tSetupLog &= vbCrLf & "Database Version : " & sPresentDBVersion
                tSetupLog &= vbCrLf & sPresentTask & " : Failed - " & _Error.Message
            Finally
                frmStatusForm.Close()
            End Try
        End With
    End Sub
#End Region
#Region "Specific Task"
    ''' <summary>
    ''' Runs the four 2.0.1 SQL scripts from the v2.0.1 folder under PROGRAM_DIRECTORY in this
    ''' order, then records version 2.0.1. If a script call throws, the version change is not
    ''' reached and 更新資料庫 reports the failure with the version still at 2.0.0.
    ''' </summary>
    Private Sub batUpdateTo201(ByVal pathConfigBin As String, ByVal htConfig As Hashtable)
        With clsNebula
            clsEagle.執行SQL碼(.開文件檔至字串(_PROGRAM_DIRECTORY & "v2.0.1\A2_0_1_vProduct_Price_Store.sql", NebulaClassLibrary.NebulaClass.ePOP.ALL))
            clsEagle.執行SQL碼(.開文件檔至字串(_PROGRAM_DIRECTORY & "v2.0.1\A2_0_1_vMaterial_Cost_Warehouse.sql", NebulaClassLibrary.NebulaClass.ePOP.ALL))
            clsEagle.執行SQL碼(.開文件檔至字串(_PROGRAM_DIRECTORY & "v2.0.1\A2_0_1_vProductSale.sql", NebulaClassLibrary.NebulaClass.ePOP.ALL))
            clsEagle.執行SQL碼(.開文件檔至字串(_PROGRAM_DIRECTORY & "v2.0.1\A2_0_1_vMaterialBuy.sql", NebulaClassLibrary.NebulaClass.ePOP.ALL))
        End With
        With clsEagle
            .改資料庫版本(2, 0, 1, EagleClass.ePOP.ALL)
        End With
    End Sub
    ''' <summary>
    ''' Version 2.0.2 needs no script; this step only records the new version number.
    ''' </summary>
    Private Sub batUpdateTo202(ByVal pathConfigBin As String, ByVal htConfig As Hashtable)
        With clsEagle
            .改資料庫版本(2, 0, 2, EagleClass.ePOP.ALL)
        End With
    End Sub
    ''' <summary>
    ''' Renames a config still named "Business Suite" to the full product name and saves it to
    ''' pathConfigBin, sets the chkLetterHeadImage option, calls clsEagle.增大眾執行權 for Item_AddBasic,
    ''' runs two scripts from the v2.0.1 folder and records version 2.0.1.
    ''' </summary>
    Private Sub batUpdateTo999(ByVal pathConfigBin As String, ByVal htConfig As Hashtable)
        With clsNebula
            If CStr(htConfig("Name")) = "Business Suite" Then
                htConfig = clsNebula.維散列表(htConfig, "Name", "LORDATRA Business Suite 2")
                .存散列表至二元檔(pathConfigBin, htConfig, False)
            End If
            clsEagle.維選擇(0, "chkLetterHeadImage", "True", EagleClass.ePOP.NONE)
            clsEagle.增大眾執行權("Item_AddBasic")
            clsEagle.執行SQL碼(.開文件檔至字串(_PROGRAM_DIRECTORY & "v2.0.1\A1_1_0_vPerson_Communication.sql", NebulaClassLibrary.NebulaClass.ePOP.ALL))
            clsEagle.執行SQL碼(.開文件檔至字串(_PROGRAM_DIRECTORY & "v2.0.1\C1_1_0_Form_Maintain.sql", NebulaClassLibrary.NebulaClass.ePOP.ALL))
        End With
        With clsEagle
            If .取證(EagleClass.eTable.FORM, "frmTransact", "", 0, 0, 0, 0, #1/1/2000#) = 0 Then .刪表格(.取證(EagleClass.eTable.FORM, "frmTransact", "", 0, 0, 0, 0, #1/1/2000#), EagleClass.ePOP.THROW_EX)
            If .取證(EagleClass.eTable.FORM, "frmWelcome", "", 0, 0, 0, 0, #1/1/2000#) = 0 Then .刪表格(.取證(EagleClass.eTable.FORM, "frmWelcome", "", 0, 0, 0, 0, #1/1/2000#), EagleClass.ePOP.THROW_EX)
            .改資料庫版本(2, 0, 1, EagleClass.ePOP.ALL)
        End With
    End Sub
#End Region
#Region " Form Table Update "
    ''' <summary>
    ''' Refreshes the form table from Form.xml only when the file's DataSet name is "BSForm_"
    ''' followed by iVerValue, for example "BSForm_202"; any other name is logged and nothing is
    ''' written. Each dtForm row goes to clsEagle.維表格 with its name and file trimmed. Any exception,
    ''' whatever its cause, is logged as Form.xml not found and does not reach 更新資料庫, so
    ''' UpdateSuccess can still become True.
    ''' </summary>
    Private Sub sbrUpdateFormTableFromXML(ByVal iVerValue As Integer)
        Try
            dsForm = clsNebula.開XML檔至數據集("Form.xml", False)
            If dsForm.DataSetName = "BSForm_" & iVerValue.ToString Then
                ' Rows are written one by one, so an error partway leaves the earlier rows updated
                ' and the rest untouched.
                For Each rwForm In dsForm.Tables("dtForm").Rows
                    clsEagle.維表格(rwForm("FormTypeID"), rwForm("FormName").ToString.Trim, rwForm("FormFile").ToString.Trim, rwForm("MenuText"), _
                                    rwForm("Purchasing"), rwForm("Invoicing"), rwForm("Inventory"), rwForm("ProductSale"), rwForm("FinanceTool"), _
                                    rwForm("Contact"), rwForm("IsGlobal"), rwForm("HideMenu"), EagleClass.ePOP.SYSTEM)
                Next
            Else
                tSetupLog &= vbCrLf & "Form Table update : Failed - Form.xml different version"
            End If
        Catch _Error As Exception
            tSetupLog &= vbCrLf & "Form Table update : Failed - Form.xml not found"
        End Try
    End Sub
#End Region
#End Region
#End Region
#End Region
End Class
