' Builds a small four-page website (Home, Product, About Us, Contact Us) from values typed into
' the tabs of this form, and stores those values per organisation through clsEagle. On load,
' sbrApplyOption must run first because it copies the connection settings into clsEagle, and saved
' values are then pushed back into the tab controls by sbrConvertPageValue; btnSave_Click walks
' the same controls with sbrScanAllMaintainPage to write them. Every page is assembled by
' fxPageHTML from fxHeadHTML, fxMenuHTML and one body function chosen by the selected tab. The
' shared flag bIsBuild decides whether image paths are absolute local paths (preview in
' webPreview) or relative "Image/" paths (files written under Web\). Images live in the Web\Image
' folder under APPLICATION_DATA_DIRECTORY.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Text
Imports System.Windows.Forms
Imports RalleTro
#End Region

Partial Public Class frmSiteBuilder

#Region "Class Variable"
    ''' <summary>
    ''' Shared data object for the form. Its connection settings are filled in sbrApplyOption, and
    ''' Me_Load reads the organisation, company and communication into it, so later HTML code can
    ''' use properties such as psCompanyName.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Progress window for saves. btnSave_Click creates a new one before scanning, and
    ''' sbrScanAllMaintainPage writes to it, so it must be set before that walk runs.
    ''' </summary>
    Private EventForm As frmEvent
    ''' <summary>
    ''' Loop counters of the product grid in fxProductHTML, kept as fields rather than locals.
    ''' </summary>
    Private iRow, iColumn As Integer
    ''' <summary>
    ''' Reset to True by btnSave_Click before the scan. Any exception caught while writing a control
    ''' sets it to False, and that selects the final message.
    ''' </summary>
    Private bSaveSucceeded As Boolean
    ''' <summary>
    ''' Set by btnPreview_Click (False) or btnBuild_Click (True) before fxPageHTML runs. The body
    ''' functions read it to pick the image src form.
    ''' </summary>
    Private bIsBuild As Boolean

    Private gbxGroupBox As GroupBox
    Private chkCheckBox As CheckBox
    Private radRadioButton As RadioButton
    Private tabTabPage As TabPage
    Private ctlForm As Control
    ''' <summary>
    ''' Shared loop variable of both recursive control walkers. Recursion into a GroupBox overwrites
    ''' it. Each outer iteration reassigns it from its own enumerator and nothing uses it after the
    ''' recursive call, so the walk stays correct as long as that remains true.
    ''' </summary>
    Private ctlControl As Control

    ''' <summary>
    ''' Holds the WebSafeFont control found during either walk, so its SelectedIndex and Text can be
    ''' read or set.
    ''' </summary>
    Private wsfWebSafeFontComboBox As WebSafeFont

    ''' <summary>
    ''' Only the Modified rows of the product grid, taken in dgvProductPage_RowValidated.
    ''' </summary>
    Private dsChanged As DataSet
    Private dtProduct As DataTable
    ''' <summary>
    ''' rwChg is the changed grid row being written back. rwPrd is the product row currently
    ''' rendered in fxProductHTML.
    ''' </summary>
    Private rwChg, rwPrd As DataRow

    ''' <summary>
    ''' Set to True only at the end of Me_Load. The ValueChanged and CheckedChanged handlers do
    ''' nothing until then, so values restored during load raise no width checks or message boxes.
    ''' </summary>
    Dim bNotInitialize As Boolean
    Dim bCellChange As Boolean
    Dim bReset As Boolean
    Dim bToTextSub As Boolean
    ''' <summary>
    ''' When True, Me_Closing asks before closing. btnSave_Click clears it only after every control
    ''' saved without an exception.
    ''' </summary>
    Dim bDataChanged As Boolean
    Dim bErrorCaught As Boolean
    Dim mbrOkCancel As MsgBoxResult
    Dim mbrYesNo As MsgBoxResult
    Private MDI As New mdiBusinessSuite2
#End Region

#Region "Class Subroutine"
    Private Sub sbrVariable()

    End Sub
    ''' <summary>
    ''' Copies server, database, credentials and folders from the parent's shared values into
    ''' clsEagle and clsMDI. It then loads the product grid for the current organisation, picks its
    ''' Name column style, and sets up and shows the columns.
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

        With dgvProductPage
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByOfferID = -2
            .LoadDataGrid()
            .ShowColumn = BusinessSuite2.dgvProductPage.eGridStyle.Name
            .InitiateColumn()
            .DisplayColumn()
        End With
    End Sub
    Private Sub sbrApplyConfig()
        ' The two logo settings are mutually exclusive. Without Logo.png, fxPageHTML writes the
        ' company name as text at nmrLogoTextSize. With it, an img is written, so only the width
        ' matters. btnLogo_Click repeats the same pair after changing the file.
        nmrLogoTextSize.Enabled = Not IO.File.Exists(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\Logo.png")
        nmrLogoWidth.Enabled = IO.File.Exists(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\Logo.png")

        With wsfWebSafeFont
            .LoadWebSafeFont()
        End With
    End Sub
    ''' <summary>
    ''' Restores saved values into the controls under ctlAllControl by calling 取網頁值 with the
    ''' organisation id and the control name, passing the control's current Text as the third
    ''' argument. It descends only into GroupBoxes. GetType Is matches exact types, so a control of
    ''' a type derived from, say, TextBox is not restored here, while the save walk's TypeOf tests
    ''' do include derived types.
    ''' </summary>
    Private Sub sbrConvertPageValue(ByVal ctlAllControl As Control)
        For Each ctlControl In ctlAllControl.Controls
            'include groupbox if includegroupbox support
            If ctlControl.GetType Is GetType(GroupBox) Then
                Me.sbrConvertPageValue(ctlControl)
            Else
                If ctlControl.GetType Is GetType(NumericUpDown) Then
                    ctlControl.Text = clsEagle.取網頁值(mdiBusinessSuite2.ORGANIZATION_ID, ctlControl.Name, ctlControl.Text)
                End If

                If ctlControl.GetType Is GetType(TextBox) Then
                    ctlControl.Text = clsEagle.取網頁值(mdiBusinessSuite2.ORGANIZATION_ID, ctlControl.Name, ctlControl.Text)
                End If

                If ctlControl.GetType Is GetType(CheckBox) Then
                    ' The same call as for text boxes, but the result is assigned to Checked, so
                    ' the stored value for check and radio boxes must convert to a Boolean.
                    CType(ctlControl, CheckBox).Checked = clsEagle.取網頁值(mdiBusinessSuite2.ORGANIZATION_ID, ctlControl.Name, ctlControl.Text)
                End If

                If ctlControl.GetType Is GetType(RadioButton) Then
                    CType(ctlControl, RadioButton).Checked = clsEagle.取網頁值(mdiBusinessSuite2.ORGANIZATION_ID, ctlControl.Name, ctlControl.Text)
                End If

                If ctlControl.GetType Is GetType(WebSafeFont) Then

                    wsfWebSafeFontComboBox = ctlControl
                    With wsfWebSafeFontComboBox
                        ' The font list is restored by position from the key Name & "|Index", with
                        ' 0 as the third argument. The plain-name key written on save is not read
                        ' back here.
                        .SelectedIndex = clsEagle.取網頁值(mdiBusinessSuite2.ORGANIZATION_ID, wsfWebSafeFontComboBox.Name & "|Index", 0)
                    End With
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes every supported control under ctlAllControl through 維網頁, keyed by organisation id and
    ''' control name, with ePOP.ALL. Each control has its own Try, so one failure is logged and
    ''' flagged in bSaveSucceeded while the remaining controls are still written. It logs a line for
    ''' every container visited, group boxes included, and needs EventForm to be set.
    ''' </summary>
    Private Sub sbrScanAllMaintainPage(ByVal ctlAllControl As Control)
        EventForm.Display(ctlAllControl.Text & " saving.", False)
        For Each ctlControl In ctlAllControl.Controls
            If TypeOf ctlControl Is GroupBox Then
                sbrScanAllMaintainPage(ctlControl)
            Else
                Try
                    If (TypeOf ctlControl Is NumericUpDown) Or _
                        (TypeOf ctlControl Is TextBox) Then
                        clsEagle.維網頁(mdiBusinessSuite2.ORGANIZATION_ID, ctlControl.Name, ctlControl.Text, EagleClass.ePOP.ALL)
                    End If

                    If TypeOf ctlControl Is CheckBox Then
                        ' Check and radio boxes are stored by their Checked value, which matches
                        ' how sbrConvertPageValue reads them back.
                        clsEagle.維網頁(mdiBusinessSuite2.ORGANIZATION_ID, ctlControl.Name, CType(ctlControl, CheckBox).Checked, EagleClass.ePOP.ALL)
                    End If

                    If TypeOf ctlControl Is RadioButton Then
                        clsEagle.維網頁(mdiBusinessSuite2.ORGANIZATION_ID, ctlControl.Name, CType(ctlControl, RadioButton).Checked, EagleClass.ePOP.ALL)
                    End If

                    If TypeOf ctlControl Is WebSafeFont Then
                        wsfWebSafeFontComboBox = ctlControl
                        With wsfWebSafeFontComboBox
                            ' The index goes under Name|Index, the key Me_Load reads back. The
                            ' next line also stores the visible font text under the plain name.
                            clsEagle.維網頁(mdiBusinessSuite2.ORGANIZATION_ID, wsfWebSafeFontComboBox.Name & "|Index", CStr(wsfWebSafeFontComboBox.SelectedIndex), EagleClass.ePOP.ALL)
                            clsEagle.維網頁(mdiBusinessSuite2.ORGANIZATION_ID, wsfWebSafeFontComboBox.Name, wsfWebSafeFontComboBox.Text, EagleClass.ePOP.ALL)
                        End With
                    End If

                Catch ex As Exception
                    bSaveSucceeded = False
                    EventForm.Display("Error saving " & ctlAllControl.Text, False)
                    EventForm.Display("Reason: " & ex.Message, False)
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the doctype and head with one style block. Control values are pasted in as typed, so
    ''' a colour box must hold valid CSS, such as a name or #rrggbb from btnColor_Click.
    ''' </summary>
    Private Function fxHeadHTML() As String
        Dim stModal As New StringBuilder

        stModal.AppendLine("<!DOCTYPE html>")
        stModal.AppendLine("<html lang='en'>")
        stModal.AppendLine("<head>")
        stModal.AppendLine("<style type='text/css'>")
        stModal.AppendLine("* { padding: 0px; margin: 0px;}")
        ' Example: font Arial, content size 12 and screen colour White give "body { font-family:
        ' Arial; font-size: 12px; text-align: center; background-color: White;}".
        stModal.AppendLine("body { font-family: " & wsfWebSafeFont.Text & "; font-size: " & nmrContentSize.Value.ToString & "px; text-align: center; background-color: " & txtScreenBGColor.Text & ";}")
        stModal.AppendLine("H1 {font-size: " & nmrH1Size.Value.ToString & "px;}")
        stModal.AppendLine("H2 {font-size: " & nmrH2Size.Value.ToString & "px;}")
        stModal.AppendLine("IMG { border-style: none;}")
        stModal.AppendLine("TABLE { empty-cells: show;}")

        stModal.AppendLine("ul { text-align: left; margin-left: 25px; list-style-type: square;}")
        stModal.AppendLine("ol { text-align: left; margin-left: 25px; list-style-type: decimal;}")
        stModal.AppendLine("li { text-align: justify;}")

        stModal.AppendLine(".Menu {text-align: center; text-decoration: none; font-weight: bold; font-size: " & nmrMenuSize.Value.ToString & "px; color: " & txtMenuColor.Text & ";}")
        ' The Footer class reuses the page background colour, so footer and page blend together.
        stModal.AppendLine(".Footer {width: 100%; font-size: 10px; background-color: " & txtPageBGColor.Text & ";}")
        stModal.AppendLine("</style>")
        stModal.AppendLine("</head>")

        Return stModal.ToString
    End Function
    ''' <summary>
    ''' Assembles one complete page: head, a centred Wrapper div of the chosen width and height, the
    ''' logo header, the menu, the body of the selected tab, and the footer. The local clsEagle
    ''' copies the field reference, so setting it to Nothing at the end leaves the field untouched.
    ''' </summary>
    Private Function fxPageHTML() As String
        Dim stModal As New StringBuilder
        Dim clsEagle As EagleClass = Me.clsEagle

        stModal.AppendLine(Me.fxHeadHTML)
        stModal.AppendLine("<body>")
        stModal.AppendLine("<div id='Wrapper' style='width: " & nmrPageWidth.Value.ToString & "px; height: " & nmrPageHeight.Value.ToString & "px; background-color: " & txtPageBGColor.Text & "; margin: auto;'>")
        ' Width minus 20 offsets the 10px padding on each side. For example, a page width of 960
        ' gives 940 plus 20 of padding, which fills the 960 wrapper.
        stModal.AppendLine("<div style='width: " & (nmrPageWidth.Value - 20).ToString & "px; background-color: " & txtPageBGColor.Text & "; text-align: left; padding: 10px;'>")
        If IO.File.Exists(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\Logo.png") Then
            ' A logo width of 0 means no width attribute, so the image shows at its own size. The
            ' logo src here uses the application data path whether or not bIsBuild is set.
            If nmrLogoWidth.Value = 0 Then
                stModal.AppendLine("<img alt='Company Logo' src='" & mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\Logo.png' />")
            Else
                stModal.AppendLine("<img alt='Company Logo' src='" & mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\Logo.png' width=" & nmrLogoWidth.Value.ToString & "px />")
            End If
        Else
            stModal.AppendLine("<a style='font-size: " & nmrLogoTextSize.Value.ToString & "px'>" & clsEagle.psCompanyName & "</a>")
        End If
        stModal.AppendLine("</div>")
        stModal.AppendLine(Me.fxMenuHTML)

        ' Only the Product, About Us and Contact Us tabs are matched by name. The Home tab and any
        ' other tab fall to Case Else and get the home body.
        Select Case tbcMain.SelectedTab.Name
            Case tabProduct.Name
                stModal.AppendLine(Me.fxProductHTML)
            Case tabAboutUs.Name
                stModal.AppendLine(Me.fxAboutHTML)
            Case tabContactUs.Name
                stModal.AppendLine(Me.fxContactUsHTML)
            Case Else
                stModal.AppendLine(Me.fxHomeHTML)
        End Select

        stModal.AppendLine("<div style='width: 100%; font-size: 10px; background-color: " & txtPageBGColor.Text & "; padding: 10px 0px 10px 0px;'>")
        stModal.AppendLine("<hr>")
        stModal.AppendLine("&copy; " & txtCopyright.Text & " | Powered By: Sample Domains | Created by <a href='" & mdiBusinessSuite2.DOMAIN & "' style='text-decoration: none;'>Sample Site Builder</a></div>")
        stModal.AppendLine("</div>")
        stModal.AppendLine("</body>")
        stModal.AppendLine("</html>")

        clsEagle = Nothing

        Return stModal.ToString
    End Function
    ''' <summary>
    ''' Builds a one-row menu table. Home is always present, and each section is linked only when
    ''' its include box is checked. Every omitted section adds 120 to intSpace, which widens the
    ''' trailing spacer cell.
    ''' </summary>
    Private Function fxMenuHTML() As String
        Dim intSpace As Integer = 0

        Dim stModal As New StringBuilder
        stModal.AppendLine("<table style='background-color: " & txtMenuBGColor.Text & "; width: 100%;'>")
        stModal.AppendLine("<tr>")

        stModal.AppendLine("<td style='text-align: center'>")
        stModal.AppendLine("<a href='Index.htm' class='Menu'>Home</a>")
        stModal.AppendLine("</td>")

        If chkIncludeProduct.Checked Then
            stModal.AppendLine("<td style='text-align: center'>")
            stModal.AppendLine("<a href='Product.htm' class='Menu'>Product</a>")
            stModal.AppendLine("</td>")
        Else
            intSpace += 120
        End If

        If chkIncludeAbout.Checked Then
            stModal.AppendLine("<td style='text-align: center'>")
            stModal.AppendLine("<a href='AboutUs.htm' class='Menu'>About Us</a>")
            stModal.AppendLine("</td>")
        Else
            intSpace += 120
        End If

        If chkIncludeContactUs.Checked Then
            stModal.AppendLine("<td style='text-align: center'>")
            stModal.AppendLine("<a href='ContactUs.htm' class='Menu'>Contact Us</a>")
            stModal.AppendLine("</td>")
        Else
            intSpace += 120
        End If

        ' 480 matches four 120-pixel slots. Example: page width 960 with Product and Contact Us
        ' unchecked gives intSpace 240, so the spacer is 960 − 480 + 240 = 720. With all boxes
        ' checked it is 480.
        stModal.AppendLine("<td style='width: " & (nmrPageWidth.Value - 480 + intSpace).ToString & "px;'>")
        stModal.AppendLine("</td>")

        stModal.AppendLine("</tr>")
        stModal.AppendLine("</table>")
        Return stModal.ToString
    End Function
    ''' <summary>
    ''' Returns the Home body: a title, then a content div with two topic sections. Each section can
    ''' show a right-aligned image at its chosen width, followed by its content passed through
    ''' 翻字串為HTML.
    ''' </summary>
    Private Function fxHomeHTML() As String
        Dim stModal As New StringBuilder


        stModal.AppendLine("<h1>" & txtHomeTitle.Text & "</h1>")
        ' Height is 85% of the page height, e.g. 800 × 0.85 = 680. The width rule is the same
        ' minus-20 padding offset as in fxPageHTML.
        stModal.AppendLine("<div style='width: " & (nmrPageWidth.Value - 20).ToString & "px; height: " & CType(nmrPageHeight.Value * 0.85, Double).ToString & "px; background-color: " & txtPageBGColor.Text & "; text-align: justify; padding: 10px;'>")
        stModal.AppendLine("<h2>" & txtHomeTopic1.Text & "</h2>")
        stModal.AppendLine("<p>")
        ' The image appears only when its box is checked and HomeImage1.jpg exists. A checked box
        ' with no imported file shows text only.
        If chkShowHomeImage1.Checked AndAlso IO.File.Exists(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\HomeImage1.jpg") Then
            stModal.AppendLine("<a><img style='margin-left: 10px;' alt='" & txtHomeTopic1.Text & "' align='right' width='" & nmrHomeImage1Width.Value.ToString & "' ")
            ' Built pages sit in Web\ next to the Image folder, so a relative path works there.
            ' The preview needs the full local path instead.
            If bIsBuild Then
                stModal.AppendLine(" src='Image/HomeImage1.jpg' /></a>")
            Else
                stModal.AppendLine(" src='" & mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\HomeImage1.jpg' /></a>")
            End If
        End If
        stModal.AppendLine("" & clsNebula.翻字串為HTML(txtHomeContent1.Text) & "</p><br/>")
        stModal.AppendLine("<br/><br/>")
        stModal.AppendLine("<h2>" & txtHomeTopic2.Text & "</h2>")
        stModal.AppendLine("<p>")
        If chkShowHomeImage2.Checked AndAlso IO.File.Exists(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\HomeImage2.jpg") Then
            stModal.AppendLine("<a><img style='margin-left: 10px;' alt='" & txtHomeTopic2.Text & "' align='right' width='" & nmrHomeImage2Width.Value.ToString & "' ")
            If bIsBuild Then
                stModal.AppendLine(" src='Image/HomeImage2.jpg' /></a>")
            Else
                stModal.AppendLine(" src='" & mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\HomeImage2.jpg' /></a>")
            End If
        End If
        stModal.AppendLine(clsNebula.翻字串為HTML(txtHomeContent2.Text) & "</p><br/>")
        stModal.AppendLine("</div>")
        Return stModal.ToString
    End Function
    Private Function fxProductHTML() As String
        ' Fetches the product rows each time a page is rendered, so the grid reflects the database
        ' at that moment. Only the first table of the result is used.
        dtProduct = clsEagle.選產品網頁_依產品出價(0, EagleClass.eBoolean.Yes).Tables(0)

        Dim stModal As New StringBuilder

        stModal.AppendLine("<h1>" & txtProductTitle.Text & "</h1>")
        stModal.AppendLine("<div style='width: " & (nmrPageWidth.Value - 20).ToString & "px; height: " & CType(nmrPageHeight.Value * 0.85, Double).ToString & "px; background-color: " & txtPageBGColor.Text & "; text-align: centre;'>")

        If dtProduct.Rows.Count > 0 Then
            stModal.Append("<table width='100%'>")
            ' Row count rounds up. Example: 7 products with 3 columns gives Ceiling(7 / 3) = 3
            ' rows.
            For iRow = 0 To CInt(Math.Ceiling(dtProduct.Rows.Count / nmrProductMaxColumn.Value)) - 1
                stModal.Append("<tr>")
                For iColumn = 0 To nmrProductMaxColumn.Value - 1
                    ' Converts the row and column into a 0-based product index. In the 7-product,
                    ' 3-column example, row 2 column 1 is index 7, and 7 + 1 = 8 > 7, so that cell
                    ' becomes a blank &nbsp cell.
                    If (iRow * nmrProductMaxColumn.Value + iColumn + 1) <= dtProduct.Rows.Count Then
                        rwPrd = dtProduct.Rows(iRow * nmrProductMaxColumn.Value + iColumn)
                        ' Each product's ItemPhoto bytes are written to Product<ProductID>.jpg
                        ' while rendering, so both preview and built pages point at a file that
                        ' exists.
                        clsNebula.存字節陣列至JPEG檔(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\Product" & rwPrd("ProductID") & ".jpg", rwPrd("ItemPhoto"), True)
                        stModal.Append("<td Align='center' valign='top' style='font-size: " & nmrContentSize.Value.ToString & "px; padding: 0px 5px 0px 5px; '>")
                        stModal.Append("<a>" & rwPrd("ItemName") & "<br/>" & rwPrd("ItemNo") & "</a><br/>")
                        ' Image width is the page width shared by the columns, minus 20. Example:
                        ' 960 / 3 − 20 = 300.
                        stModal.Append("<img alt='" & rwPrd("ItemName") & " " & rwPrd("ItemNo") & "' width='" & (nmrPageWidth.Value / nmrProductMaxColumn.Value) - 20 & _
                                        "' align='middle' style='padding: 10px 0px 5px 0px;'")
                        If bIsBuild Then
                            stModal.Append("src='Image/Product" & rwPrd("ProductID") & ".jpg'/>")
                        Else
                            stModal.Append("src='" & mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\Product" & rwPrd("ProductID") & ".jpg'/>")
                        End If
                        stModal.Append("</td>")
                    Else
                        stModal.Append("<td>&nbsp</td>")
                    End If
                Next
                stModal.Append("</tr>")


                ' A second row of details is written only when at least one detail box is checked.
                ' It uses the same index formula, so each detail cell sits under its own product.
                If chkShowPrice.Checked Or chkShowFeature.Checked Or chkShowSpecification.Checked Then
                    stModal.Append("<tr>")
                    For iColumn = 0 To nmrProductMaxColumn.Value - 1
                        If (iRow * nmrProductMaxColumn.Value + iColumn + 1) <= dtProduct.Rows.Count Then
                            rwPrd = dtProduct.Rows(iRow * nmrProductMaxColumn.Value + iColumn)
                            stModal.Append("<td Align='center' valign='top' style='font-size: " & nmrContentSize.Value.ToString & "px; padding-bottom: 30px;'>")
                            If chkShowPrice.Checked Then
                                ' Price is converted to Decimal and formatted with
                                ' FORMAT_UNIT_PRICE, then prefixed by the row's Symbol column.
                                stModal.Append("<a>" & rwPrd("Symbol") & " " & Format(CDec(rwPrd("Price")), mdiBusinessSuite2.FORMAT_UNIT_PRICE) & "</a><br/>")
                            End If
                            If chkShowFeature.Checked Then
                                ' Blank or whitespace-only features are skipped. Replacing only
                                ' vbCr with <br/> still works for CRLF text, because the remaining
                                ' LF has no effect in HTML.
                                If CType(rwPrd("ItemFeature"), String).Trim <> "" Then
                                    stModal.Append("<div style='text-align: left; padding: 5px;'><b>Feature:</b><br/>" & CType(rwPrd("ItemFeature"), String).Replace(vbCr, "<br/>") & "</div>")

                                End If
                            End If
                            If chkShowSpecification.Checked Then
                                If CType(rwPrd("ItemSpecification"), String).Trim <> "" Then
                                    stModal.Append("<div style='text-align: left; padding: 5px;'><b>Specification:</b><br/>" & CType(rwPrd("ItemSpecification"), String).Replace(vbCr, "<br/>") & "</div>")

                                End If
                            End If
                            stModal.Append("</td>")
                        Else
                            stModal.Append("<td>&nbsp</td>")
                        End If
                    Next
                    stModal.Append("</tr>")
                End If
            Next
            stModal.Append("</table>")
        End If
        ' The product note is written even when no products were returned, so the page is never
        ' empty.
        stModal.AppendLine("<div style='text-align: left; padding: 10px;'>" & txtProductNote.Text.Replace(vbCr, "<br/>") & "</div>")
        stModal.AppendLine("</div>")

        Return stModal.ToString
    End Function
    ''' <summary>
    ''' Same layout as fxHomeHTML, using the About controls and the AboutImage1/AboutImage2 files.
    ''' </summary>
    Private Function fxAboutHTML() As String
        Dim stModal As New StringBuilder

        stModal.AppendLine("<h1>" & txtAboutTitle.Text & "</h1>")
        stModal.AppendLine("<div style='width: " & (nmrPageWidth.Value - 20).ToString & "px; height: " & CType(nmrPageHeight.Value * 0.85, Double).ToString & "px; background-color: " & txtPageBGColor.Text & "; text-align: justify; padding: 10px;'>")
        stModal.AppendLine("<h2>" & txtAboutTopic1.Text & "</h2>")
        stModal.AppendLine("<p>")
        If chkShowAboutImage1.Checked AndAlso IO.File.Exists(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\AboutImage1.jpg") Then
            stModal.AppendLine("<a><img style='margin-left: 10px;' alt='" & txtAboutTopic1.Text & "' align='right' width='" & nmrAboutImage1Width.Value.ToString & "' ")
            If bIsBuild Then
                stModal.AppendLine(" src='Image/AboutImage1.jpg' /></a>")
            Else
                stModal.AppendLine(" src='" & mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\AboutImage1.jpg' /></a>")
            End If
        End If
        stModal.AppendLine("" & clsNebula.翻字串為HTML(txtAboutContent1.Text) & "</p><br/>")
        stModal.AppendLine("<br/><br/>")
        stModal.AppendLine("<h2>" & txtAboutTopic2.Text & "</h2>")
        stModal.AppendLine("<p>")
        If chkShowAboutImage2.Checked AndAlso IO.File.Exists(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\AboutImage2.jpg") Then
            stModal.AppendLine("<a><img style='margin-left: 10px;' alt='" & txtAboutTopic2.Text & "' align='right' width='" & nmrAboutImage2Width.Value.ToString & "' ")
            If bIsBuild Then
                stModal.AppendLine(" src='Image/AboutImage2.jpg' /></a>")
            Else
                stModal.AppendLine(" src='" & mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\AboutImage2.jpg' /></a>")
            End If
        End If
        stModal.AppendLine(clsNebula.翻字串為HTML(txtAboutContent2.Text) & "</p><br/>")
        stModal.AppendLine("</div>")
        Return stModal.ToString
    End Function
    ''' <summary>
    ''' Returns the Contact Us body: the note, two line breaks, then the address, with CR turned
    ''' into &lt;br/&gt;. Any markup in the address, such as the &lt;b&gt; added by Me_Load, passes
    ''' through and is rendered.
    ''' </summary>
    Private Function fxContactUsHTML() As String
        Dim stModal As New StringBuilder

        stModal.AppendLine("<h1>" & txtContactUsTitle.Text & "</h1>")
        stModal.AppendLine("<div style='width: " & (nmrPageWidth.Value - 20).ToString & "px; height: " & CType(nmrPageHeight.Value * 0.85, Double).ToString & "px; background-color: " & txtPageBGColor.Text & "; text-align: centre;'>")

        stModal.AppendLine(txtContactUsNote.Text.Replace(vbCr, "<br/>") & "<br/><br/>")
        stModal.AppendLine(txtContactAddress.Text.Replace(vbCr, "<br/>"))
        stModal.AppendLine("</div>")
        Return stModal.ToString
    End Function
    Private Sub sbrDataGuard()

    End Sub
#End Region

#Region "Form Action"
    ''' <summary>
    ''' Order matters here. The options must give clsEagle its connection before any reads, and the
    ''' organisation load supplies piCompanyID, whose company load supplies piCommunicationID.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Me.sbrApplyOption()
        Call Me.sbrApplyConfig()

        ' Starts the preview browser on an empty page before anything is written into it.
        webPreview.Navigate("")

        With clsEagle
            .讀組織(mdiBusinessSuite2.ORGANIZATION_ID)
            .讀公司(.piCompanyID)
            .讀通訊(.piCommunicationID)
            ' When saved page values exist for this organisation, every tab is restored from them.
            ' Otherwise only the contact address is pre-filled from the company data.
            If .查有內容(EagleClass.eTable.PAGE, mdiBusinessSuite2.ORGANIZATION_ID) Then
                EventForm = New frmEvent
                For Each tabTabPage In tbcMain.TabPages
                    sbrConvertPageValue(tabTabPage)
                Next
            Else
                ' Example: company "ABC" with branch "North" gives "<b>ABC (North)</b>". With an
                ' empty branch the " ()" pair is removed, giving "<b>ABC</b>", followed by two
                ' line breaks and the location contact.
                txtContactAddress.Text = "<b>" & .psCompanyName & (" (" & .psCompanyBranch & ")").Replace(" ()", "") & "</b>" & vbCrLf & vbCrLf & .ptLocationContact
            End If
        End With

        ' Set only after the restore, so the handlers guarded by this flag stay silent while saved
        ' values are loaded.
        bNotInitialize = True
        Call Me.sbrDataGuard()


    End Sub
    ''' <summary>
    ''' With unsaved changes, answering No cancels the close and keeps the form listed as open.
    ''' Every path that lets the form close removes its name from FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub Me_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub

    Private Sub nmrPageWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nmrPageWidth.ValueChanged
        If (bNotInitialize) Then
            ' Keeps the page at least as wide as the logo. Example: logo 800 and the page set to
            ' 600 gives a message, and the page is set back to 800. That assignment raises this
            ' event again, but the test is then false, so it does not loop.
            If nmrLogoWidth.Value > nmrPageWidth.Value Then
                MsgBox(clsEagle.譯句子("Page width MUST equal or wider than Logo width!"))
                nmrPageWidth.Value = nmrLogoWidth.Value
            End If
        End If
    End Sub
    Private Sub nmrLogoWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nmrLogoWidth.ValueChanged
        If (bNotInitialize) Then
            ' Mirror of the page-width rule: the logo is capped at the page width instead of the
            ' page being widened.
            If nmrLogoWidth.Value > nmrPageWidth.Value Then
                MsgBox(clsEagle.譯句子("Logo width MUST equal or smaller than Page width!"))
                nmrLogoWidth.Value = nmrPageWidth.Value
            End If
        End If
    End Sub
    ''' <summary>
    ''' One handler for four boxes. The sender's name selects the width box to enable, so a width
    ''' can only be edited while its image is shown.
    ''' </summary>
    Private Sub chkShowImage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowAboutImage1.CheckedChanged, chkShowAboutImage2.CheckedChanged, chkShowHomeImage1.CheckedChanged, chkShowHomeImage2.CheckedChanged
        If bNotInitialize Then
            Select Case CType(sender, CheckBox).Name
                Case chkShowHomeImage1.Name
                    nmrHomeImage1Width.Enabled = chkShowHomeImage1.Checked
                Case chkShowHomeImage2.Name
                    nmrHomeImage2Width.Enabled = chkShowHomeImage2.Checked
                Case chkShowAboutImage1.Name
                    nmrAboutImage1Width.Enabled = chkShowAboutImage1.Checked
                Case chkShowAboutImage2.Name
                    nmrAboutImage2Width.Enabled = chkShowAboutImage2.Checked
            End Select
        End If
    End Sub
    Private Sub dgvProductPage_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProductPage.RowValidated
        ' Acts only when the grid holds changes and its own validation passed. Only Modified rows
        ' are taken, and GetChanges can return Nothing, which the next check covers.
        If dgvProductPage.DataSet.HasChanges() And dgvProductPage.ValidatingPassed Then
            dsChanged = dgvProductPage.DataSet.GetChanges(DataRowState.Modified)

            With clsNebula
                If Not dsChanged Is Nothing Then
                    For Each rwChg In dsChanged.Tables("dtProductPage").Rows
                        ' A row whose ProductPageID, passed through 翻無為零, is 0 has no page record
                        ' yet and is added. Any other row updates its existing record.
                        If .翻無為零(rwChg("ProductPageID")) = 0 Then
                            Call clsEagle.增產品網頁(.翻無為零(rwChg("ProductID")), .翻無為否(rwChg("ShowProduct")), EagleClass.ePOP.ALL)
                        Else
                            Call clsEagle.改產品網頁(.翻無為零(rwChg("ProductPageID")), .翻無為否(rwChg("ShowProduct")), EagleClass.ePOP.ALL)
                        End If
                    Next
                End If
            End With


            ' After writing, the grid is reloaded when pbSuccess is set, or its edits are rolled
            ' back otherwise. AvoidValidating is set for the duration of the reload or rollback
            ' and cleared afterwards.
            With dgvProductPage
                .AvoidValidating = True
                If clsEagle.pbSuccess Then
                    .LoadDataGrid()
                Else
                    .DataSet.RejectChanges()
                End If
                .AvoidValidating = False
            End With

            Call Me.sbrDataGuard()
            Call Me.sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' One handler for the four colour buttons. The sender's name decides which text box receives
    ''' the colour string.
    ''' </summary>
    Private Sub btnColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScreenBGColor.Click, btnPageBGColor.Click, btnMenuColor.Click, btnMenuBGColor.Click
        Dim sColorName As String
        With ColorDialog1
            If .ShowDialog = DialogResult.OK Then
                ' Known colours are stored by name, e.g. "Red". Any other colour becomes
                ' lower-case hex with the two alpha digits dropped: opaque red 18, green 52, blue
                ' 86 gives "ff123456", which becomes "#123456".
                If .Color.IsKnownColor Then
                    sColorName = .Color.ToKnownColor.ToString
                Else
                    sColorName = "#" & .Color.ToArgb().ToString("x8").Substring(2, 6)
                End If
                Select Case CType(sender, Button).Name
                    Case btnScreenBGColor.Name
                        txtScreenBGColor.Text = sColorName
                    Case btnPageBGColor.Name
                        txtPageBGColor.Text = sColorName
                    Case btnMenuBGColor.Name
                        txtMenuBGColor.Text = sColorName
                    Case btnMenuColor.Name
                        txtMenuColor.Text = sColorName
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Makes sure Web\Image exists, then writes Logo.png either from the organisation's stored logo
    ''' bytes (pgLogo after 讀組織標誌尺寸) or from a file the user picks. Cancelling the dialog leaves any
    ''' existing Logo.png in place.
    ''' </summary>
    Private Sub btnLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetLogo.Click
        clsNebula.檢增文件夾(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\", False)


        If radLogoFrDB.Checked Then
            With clsEagle
                .讀組織標誌尺寸(mdiBusinessSuite2.ORGANIZATION_ID)
                clsNebula.存字節陣列至PNG檔(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\Logo.png", .pgLogo, True)
            End With
        Else
            'Nothing logo in database, so load a logo from hard disk
            With OpenFileDialog1
                .Reset()
                .Title = "Import Logo for Website"
                .Filter = "Image file|*.bmp; *.tif; *.png; *.jpg|Bitmaps|*.bmp|TIFFs|*.tif|PNGs|*.png|JPEGs|*.jpg"
                .FilterIndex = 1
                If .ShowDialog() = DialogResult.OK Then
                    ' The picked file is read fully into memory and decoded from a stream, so the
                    ' image is not tied to the source file. Whatever the source format, it is
                    ' saved as PNG under the fixed name.
                    Using imgLogo As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(.FileName)))
                        imgLogo.Save(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\Logo.png", System.Drawing.Imaging.ImageFormat.Png)
                    End Using
                End If
            End With
        End If
        ' The logo file may have just appeared, so the text-size and width controls are toggled
        ' again as in sbrApplyConfig.
        nmrLogoTextSize.Enabled = Not IO.File.Exists(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\Logo.png")
        nmrLogoWidth.Enabled = IO.File.Exists(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\Logo.png")
    End Sub
    ''' <summary>
    ''' Imports one of four content images chosen by the sender's name. A picked image wider than
    ''' its width box is resized to that width before saving, e.g. 1200 wide with a box of 400
    ''' becomes 400. The image is always saved as JPEG under a fixed name, replacing any earlier
    ''' file.
    ''' </summary>
    Private Sub btnImportImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHomeImage1.Click, btnHomeImage2.Click, btnAboutImage1.Click, btnAboutImage2.Click

        Dim bmpImage As Bitmap
        clsNebula.檢增文件夾(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\", False)
        With OpenFileDialog1
            .Reset()
            Select Case CType(sender, Button).Name
                Case btnHomeImage1.Name
                    .Title = "Import first Image for Homepage"
                Case btnHomeImage2.Name
                    .Title = "Import second Image for Homepage"
                Case btnAboutImage1.Name
                    .Title = "Import first Image for About page"
                Case btnAboutImage2.Name
                    .Title = "Import second Image for About page"
            End Select
            .Filter = "Image file|*.bmp; *.tif; *.png; *.jpg|Bitmaps|*.bmp|TIFFs|*.tif|PNGs|*.png|JPEGs|*.jpg"
            .FilterIndex = 1
            If .ShowDialog() = DialogResult.OK Then
                bmpImage = New Bitmap(.FileName)
                ' bmpSource keeps the original bitmap so it can still be disposed after bmpImage
                ' is replaced by a resized copy. When no resize happens, both variables refer to
                ' the same bitmap.
                Dim bmpSource As Bitmap = bmpImage
                Select Case CType(sender, Button).Name
                    Case btnHomeImage1.Name
                        Dim iWidth As Integer = nmrHomeImage1Width.Value

                        If bmpImage.Width > nmrHomeImage1Width.Value Then
                            bmpImage = clsNebula.改圖像_尺寸(bmpImage, iWidth, 0, True)
                        End If
                        bmpImage.Save(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\HomeImage1.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case btnHomeImage2.Name
                        Dim iWidth As Integer = nmrHomeImage2Width.Value

                        If bmpImage.Width > nmrHomeImage2Width.Value Then
                            bmpImage = clsNebula.改圖像_尺寸(bmpImage, iWidth, 0, True)
                        End If
                        bmpImage.Save(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\HomeImage2.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case btnAboutImage1.Name
                        Dim iWidth As Integer = nmrAboutImage1Width.Value

                        If bmpImage.Width > nmrAboutImage1Width.Value Then
                            bmpImage = clsNebula.改圖像_尺寸(bmpImage, iWidth, 0, True)
                        End If
                        bmpImage.Save(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\AboutImage1.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case btnAboutImage2.Name
                        Dim iWidth As Integer = nmrAboutImage2Width.Value

                        If bmpImage.Width > nmrAboutImage2Width.Value Then
                            bmpImage = clsNebula.改圖像_尺寸(bmpImage, iWidth, 0, True)
                        End If
                        bmpImage.Save(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Image\AboutImage2.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                End Select
                bmpImage.Dispose()
                bmpSource.Dispose()
            End If
        End With


    End Sub

    Private Sub btnAddAllProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAllProduct.Click
        ' Adds page records for products in one call, then reloads the grid with AvoidValidating
        ' set so the reload does not go through RowValidated's write-back.
        clsEagle.增加產品網頁(0, True, EagleClass.ePOP.ALL)

        With dgvProductPage
            .AvoidValidating = True
            .LoadDataGrid()
            .AvoidValidating = False
        End With

    End Sub
    Private Sub btnDeleteAllProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteAllProduct.Click
        ' Removes product page records in one call, followed by the same guarded reload.
        clsEagle.刪去產品網頁(0, EagleClass.ePOP.ALL)

        With dgvProductPage
            .AvoidValidating = True
            .LoadDataGrid()
            .AvoidValidating = False
        End With
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A fresh progress window and a True flag are needed before the walk, because
        ' sbrScanAllMaintainPage writes to EventForm and can only clear the flag.
        EventForm = New frmEvent
        bSaveSucceeded = True
        For Each tabTabPage In tbcMain.TabPages
            sbrScanAllMaintainPage(tabTabPage)
        Next

        If bSaveSucceeded Then
            EventForm.Display("All pages and styles saved.", True)
            bDataChanged = False
        Else
            EventForm.Display("Pages and styles not completely save.", True)
        End If
    End Sub
    Private Sub btnDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAllPage.Click
        ' Deletes the saved page values for this organisation. The controls keep their current
        ' values, so the next save writes them again.
        clsEagle.除資料(EagleClass.eTable.PAGE, mdiBusinessSuite2.ORGANIZATION_ID, 0)
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Preview uses absolute local image paths so the embedded browser can load them. Only the
        ' currently selected tab's page is rendered into the preview document.
        bIsBuild = False
        With webPreview.Document
            .OpenNew(False)
            .Write(Me.fxPageHTML)
        End With
        Call Me.sbrDataGuard()
    End Sub
    Private Sub btnBuild_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBuild.Click
        ' Writes only the selected tab's page, under the file name the menu links point to
        ' (Index.htm, Product.htm, AboutUs.htm, ContactUs.htm). Building the full site takes one
        ' build per tab. Relative image paths resolve because images are kept in Web\Image beside
        ' these files.
        bIsBuild = True
        With clsNebula
            .檢增文件夾(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\", False)
            Select Case tbcMain.SelectedTab.Name
                Case tabHome.Name
                    .存字串至文件檔(Me.fxPageHTML, mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Index.htm", True)
                Case tabProduct.Name
                    .存字串至文件檔(Me.fxPageHTML, mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\Product.htm", True)
                Case tabAboutUs.Name
                    .存字串至文件檔(Me.fxPageHTML, mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\AboutUs.htm", True)
                Case tabContactUs.Name
                    .存字串至文件檔(Me.fxPageHTML, mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "Web\ContactUs.htm", True)
            End Select
        End With
    End Sub
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closing goes through Me_Closing, so the unsaved-changes prompt applies here as well.
        Me.Close()
    End Sub
#End Region

End Class
