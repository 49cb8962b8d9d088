' Wraps a Crystal Reports viewer that takes a ReportDocument, points its tables at one database
' login, rewrites its objects from caller-supplied tables and gives it fixed parameter values
' before display. A caller sets the write-only properties for connection, content values, the
' three hashtables and ReportName, then calls CrystalReportSetting. None of those values is read
' until that call, so values set afterwards take effect only on the next call.
' CrystalReportSetting passes the document to sbrScanReportObject, which walks the report objects
' and then the sections, changes text, layout, font, color, alignment, date format and visibility
' where keys match, and collects one parameter per recognised inf field. It then applies the
' parameters and the per-table logon and assigns ReportSource last. Layout settings arrive as
' pipe-separated strings read by position through fxGetSelectedWord, and the scan keeps its
' working values in instance fields rather than locals.
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel
Public Class ReportViewer

    ''' <summary>
    ''' Returns a fixed version string for this control.
    ''' </summary>
    Public ReadOnly Property verReportViewer() As String
        Get
            Return "1.0"
        End Get
    End Property

    ''' <summary>
    ''' Joined with a line break and the next field, and written into the nblCopyright text object
    ''' on every scan, whatever the language or text tables hold for it.
    ''' </summary>
    Dim sCopyright As String = "Example Vendor. All rights reserved."
    Dim sWebSite As String = "www.vendor.example"
    Dim tblReportTable As CrystalDecisions.CrystalReports.Engine.Table
    Dim logReportTable As TableLogOnInfo
    ''' <summary>
    ''' The document the scan and logon steps work on. sbrCrystalReportSetting makes it the same
    ''' object as _ReportName, so every change made to it also shows in the document the caller
    ''' passed in. Until then it is the empty document created here, and that is what SetLogonInfo
    ''' acts on if it is called first.
    ''' </summary>
    Dim rptCrystalReport As ReportDocument = New ReportDocument
    ''' <summary>
    ''' Replaced by the ReportName setter; until then it is a new ReportDocument with no report
    ''' loaded.
    ''' </summary>
    Dim _ReportName As ReportDocument = New ReportDocument
    Dim _StandardReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = New ReportDocument
    Dim objReportObject As ReportObject
    Dim objTextObject As TextObject
    Dim objFieldObject As FieldObject
    Dim objBlobFieldObject As BlobFieldObject
    Dim objLineObject As LineObject
    Dim objPictureObject As PictureObject
    Dim objBoxObject As BoxObject
    Dim secSection As Section
    ''' <summary>
    ''' Fallback tables owned by this control. When given Nothing, the Language, ReportObjectText
    ''' and ReportObjectSetting setters clear and refill these and then point the matching
    ''' underscore tables at them.
    ''' </summary>
    Dim htLanguage As Hashtable = New Hashtable
    Dim htReportObjectText As Hashtable = New Hashtable
    Dim htReportObjectSetting As Hashtable = New Hashtable
    Dim aType() As String

    ''' <summary>
    ''' Rebuilt from empty on each sbrCrystalReportSetting call, filled by the scan with one entry
    ''' per recognised inf field, then handed to ParameterFieldInfo.
    ''' </summary>
    Dim ParameterFields As New CrystalDecisions.Shared.ParameterFields()
    ''' <summary>
    ''' Scratch objects. The scan replaces both with new instances for each parameter, so entries
    ''' already added to ParameterFields are not changed by later ones.
    ''' </summary>
    Dim ParameterField As New CrystalDecisions.Shared.ParameterField()
    Dim DiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue()

    Dim _ServerName As String
    Dim _Database As String
    Dim _UserID As String
    Dim _Password As String
    ''' <summary>
    ''' Selects one of four date layouts during the scan. The constructor never sets it, so it
    ''' starts at 0, and values outside 0 to 3 leave the report's own date format in place.
    ''' </summary>
    Dim _DateFormat As Integer
    Dim _Company As String
    Dim _Branch As String
    Dim _Attention As String
    Dim _Title As String
    Dim _Address As String
    Dim _Destination As String
    Dim _Remark As String
    Dim _Period As String
    Dim _Pay As String
    Dim _IssueDate As String
    Dim _Amount As String
    Dim _Sentence1 As String
    Dim _Sentence2 As String
    Dim _Cross As String
    Dim _Account As String
    Dim _Organization As String
    Dim _Phone As String
    ''' <summary>
    ''' A Decimal starts at 0, so an infDeposit field passes 0 as pfnDeposit unless Deposit was set;
    ''' the string content fields stay Nothing instead.
    ''' </summary>
    Dim _Deposit As Decimal

    ''' <summary>
    ''' The tables the scan reads. They start empty, so until the setters run no text is replaced
    ''' and no object or section setting is applied.
    ''' </summary>
    Dim _htLanguage As Hashtable = New Hashtable
    Dim _htReportObjectText As Hashtable = New Hashtable
    Dim _htReportObjectSetting As Hashtable = New Hashtable
    Dim _CustomReport As String
    ''' <summary>
    ''' Working values shared by every object during the scan; each is overwritten before use for
    ''' any object that has a setting entry.
    ''' </summary>
    Dim objFont As Font
    Dim objColor As System.Drawing.Color
    Dim sFontName As String
    Dim sFontStyle As String
    Dim sColor As String
    Dim sAlignment As String
    Dim iFontSize As Short
    Dim iLineStyleCode As Short
    Dim iFontStyleCode As Byte
    Dim sValue As String
    Dim sKey As String

    ''' <summary>
    ''' Hides the close, group tree and parameter panel buttons and the tool panel, and defaults the
    ''' server to (local) with empty credentials. _Database stays Nothing until the Database
    ''' property is set.
    ''' </summary>
    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'default setting
        ShowCloseButton = False
        ShowGroupTreeButton = False
        ShowParameterPanelButton = False
        ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        _ServerName = "(local)"
        _UserID = ""
        _Password = ""
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' An empty string or Nothing, which VB compares as equal to "", falls back to (local).
    ''' </summary>
    Public WriteOnly Property ServerName() As String
        Set(ByVal Value As String)
            _ServerName = Value
            If Value = "" Then
                _ServerName = "(local)"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty or Nothing falls back to master.
    ''' </summary>
    Public WriteOnly Property Database() As String
        Set(ByVal Value As String)
            _Database = Value
            If Value = "" Then
                _Database = "master"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing also compares equal to "" here, so it is stored as an empty string.
    ''' </summary>
    Public WriteOnly Property UserID() As String
        Set(ByVal Value As String)
            _UserID = Value
            If Value = "" Then
                _UserID = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only Nothing is replaced, by an empty string. The stored value goes both to SetDatabaseLogon
    ''' and into each table's connection info.
    ''' </summary>
    Public WriteOnly Property Password() As String
        Set(ByVal Value As String)
            _Password = Value
            If Value Is Nothing Then
                _Password = ""
            End If
        End Set
    End Property

    <Category("_Setting"), Description("Set report Date Format")> _
    Public WriteOnly Property DateFormat() As Integer
        Set(ByVal Value As Integer)
            _DateFormat = Value
        End Set
    End Property

    ''' <summary>
    ''' Each content property is stored unchanged and is used only if the loaded report has a field
    ''' object named like its description. The scan then adds a parameter whose name swaps inf for
    ''' pfn: infCompany, for example, gives pfnCompany carrying this value.
    ''' </summary>
    <Category("_Content"), Description("Pass to report infCompany")> _
    Public WriteOnly Property Company() As String
        Set(ByVal Value As String)
            _Company = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infBranch")> _
    Public WriteOnly Property Branch() As String
        Set(ByVal Value As String)
            _Branch = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infAttention")> _
    Public WriteOnly Property Attention() As String
        Set(ByVal Value As String)
            _Attention = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infTitle")> _
    Public WriteOnly Property Title() As String
        Set(ByVal Value As String)
            _Title = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infAddress")> _
    Public WriteOnly Property Address() As String
        Set(ByVal Value As String)
            _Address = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infDestination")> _
    Public WriteOnly Property Destination() As String
        Set(ByVal Value As String)
            _Destination = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infRemark")> _
    Public WriteOnly Property Remark() As String
        Set(ByVal Value As String)
            _Remark = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infPeriod")> _
    Public WriteOnly Property Period() As String
        Set(ByVal Value As String)
            _Period = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infPay")> _
    Public WriteOnly Property Pay() As String
        Set(ByVal Value As String)
            _Pay = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infIssueDate")> _
    Public WriteOnly Property IssueDate() As String
        Set(ByVal Value As String)
            _IssueDate = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infAmount")> _
    Public WriteOnly Property Amount() As String
        Set(ByVal Value As String)
            _Amount = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infSentence1")> _
    Public WriteOnly Property Sentence1() As String
        Set(ByVal Value As String)
            _Sentence1 = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infSentence2")> _
    Public WriteOnly Property Sentence2() As String
        Set(ByVal Value As String)
            _Sentence2 = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infCross")> _
    Public WriteOnly Property Cross() As String
        Set(ByVal Value As String)
            _Cross = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infAccount")> _
    Public WriteOnly Property Account() As String
        Set(ByVal Value As String)
            _Account = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infOrganization")> _
    Public WriteOnly Property Organization() As String
        Set(ByVal Value As String)
            _Organization = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infPhone")> _
    Public WriteOnly Property Phone() As String
        Set(ByVal Value As String)
            _Phone = Value
        End Set
    End Property

    <Category("_Content"), Description("Pass to report infDeposit")> _
    Public WriteOnly Property Deposit() As Decimal
        Set(ByVal Value As Decimal)
            _Deposit = Value
        End Set
    End Property

    ''' <summary>
    ''' When given Nothing, the internal htLanguage table is cleared, filled with just the
    ''' nblCopyright text and used instead, so passing Nothing also discards any earlier fallback
    ''' content. Keys are full text object names, and each value replaces that object's text.
    ''' </summary>
    <Category("_Content"), Description("HashTable to change object language")> _
    Public WriteOnly Property Language() As Hashtable
        Set(ByVal Value As Hashtable)
            _htLanguage = Value
            If Value Is Nothing Then
                htLanguage.Clear()
                htLanguage.Add("nblCopyright", sCopyright & vbCrLf & sWebSite)
                _htLanguage = htLanguage
            Else
                _htLanguage = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Keys here are matched against the part of a text object's name before its first 0 character,
    ''' not against the full name. Nothing falls back to an internal table holding only the
    ''' nblCopyright text.
    ''' </summary>
    <Category("_Content"), Description("HashTable to change object Text / Data")> _
    Public WriteOnly Property ReportObjectText() As Hashtable
        Set(ByVal Value As Hashtable)
            If Value Is Nothing Then
                htReportObjectText.Clear()
                htReportObjectText.Add("nblCopyright", sCopyright & vbCrLf & sWebSite)
                _htReportObjectText = htReportObjectText
            Else
                _htReportObjectText = Value
            End If
        End Set
    End Property

    <Category("_Content"), Description("HashTable to set object setting")> _
    Public WriteOnly Property ReportObjectSetting() As Hashtable
        Set(ByVal Value As Hashtable)
            ' Nothing falls back to an nblCopyright entry that only sets its visibility flag.
            If Value Is Nothing Then
                htReportObjectSetting.Clear()
                htReportObjectSetting.Add("nblCopyright", "||||||||||True")
                _htReportObjectSetting = htReportObjectSetting
            Else
                _htReportObjectSetting = Value
            End If
        End Set
    End Property

    Public WriteOnly Property CustomReport() As String
        Set(ByVal Value As String)
            _CustomReport = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored by reference; the scan later edits this same document in place.
    ''' </summary>
    Public WriteOnly Property ReportName() As ReportDocument
        Set(ByVal Value As ReportDocument)
            _ReportName = Value
        End Set
    End Property

    ''' <summary>
    ''' Expects source to be a PageView, and the cast raises an error for anything else. Tooltips on
    ''' the page being navigated to are blanked only once the view has a ReportDocumentManager.
    ''' </summary>
    Private Sub ReportViewer_Navigate(ByVal source As Object, ByVal e As CrystalDecisions.Windows.Forms.NavigateEventArgs)
        ' Supress
        Dim pViewer As CrystalDecisions.Windows.Forms.PageView = CType(source, CrystalDecisions.Windows.Forms.PageView)
        If Not (pViewer.ReportDocumentManager Is Nothing) Then
            SuppressToolTips(pViewer, e.NewPageNumber)
        End If
    End Sub

    ''' <summary>
    ''' Sets the tooltip of every object instance on page pPage to a single tab character in place
    ''' of the viewer's own tooltip text. A page not yet rendered yields Nothing and is left
    ''' unchanged.
    ''' </summary>
    Private Sub SuppressToolTips(ByVal pViewer As CrystalDecisions.Windows.Forms.PageView, ByVal pPage As Integer)

        ' Supress

        ' get the page that currently is active
        ' GetActiveDocument returns a base class for subreport
        ' support and is not used here
        Dim rptView As CrystalDecisions.Windows.Forms.ReportDocumentBase = pViewer.GetActiveDocument()
        ' GetPage of the ReportDocumentBase returns a page
        ' object that allows access to all relevant 
        ' information on the page
        ' pPage is the page number to view
        Dim curPage As CrystalDecisions.CrystalReports.ViewerObjectModel.PageObject = rptView.GetPage(pPage)

        ' note that a page may not be previously
        ' visited.  Visit it by RefreshPage or LiveDisplayPage
        ' of the ReportSource.
        If curPage Is Nothing Then
            Return
        End If
        ' an instance of a section in the page.  sections may
        ' have more than one section instance
        Dim sin As CrystalDecisions.CrystalReports.ViewerObjectModel.SectionInstance

        ' an instance of a report object in a page. 
        ' SectionInstance.ReportObjectInstances returns
        ' all the report object in a given section.
        ' PageObject.ReportObjectInstances returns all 
        ' ReportObjects in the page, unsorted.  All the
        ' report objects appear in the list.
        Dim robin As CrystalDecisions.CrystalReports.ViewerObjectModel.ReportObjectInstance
        ' for each section instance
        For Each sin In curPage.SectionInstances
            ' for all ReportObjectInstances in the 
            For Each robin In sin.ReportObjectInstances
                ' set the ToolTip text for the report
                ' object instance to a tab character
                robin.ToolTip = ControlChars.Tab
            Next
        Next

    End Sub

    ''' <summary>
    ''' Order matters here. The logon and the scan both change the document before
    ''' ParameterFieldInfo and the table logons are set, and ReportSource is assigned last so the
    ''' viewer receives a document that already carries its parameters and connection.
    ''' </summary>
    Private Sub sbrCrystalReportSetting()

        ' Takes the caller's document by reference, so the edits below change that document too.
        rptCrystalReport = _ReportName

        rptCrystalReport.SetDatabaseLogon(_UserID, _Password, _ServerName, _Database)
        ' A fresh collection on each call, so parameters from an earlier call are not carried
        ' over.
        ParameterFields = New CrystalDecisions.Shared.ParameterFields()
        sbrScanReportObject(rptCrystalReport)

        Me.ParameterFieldInfo = ParameterFields

        sbrSetLogonInfo()
        Me.ReportSource = rptCrystalReport

    End Sub

    ''' <summary>
    ''' Public entry point. Call it after the content, connection and table properties are set,
    ''' because it reads them only at this moment; calling it again rescans the current ReportName
    ''' document with the current values.
    ''' </summary>
    Public Sub CrystalReportSetting()

        sbrCrystalReportSetting()

    End Sub

    ''' <summary>
    ''' Re-applies the stored connection to every table of the document from the last
    ''' CrystalReportSetting call, or of the empty starting document if none has run.
    ''' </summary>
    Public Sub SetLogonInfo()

        sbrSetLogonInfo()

    End Sub

    Private Sub sbrSetLogonInfo()
        ' Reads each table's current logon info, overwrites its four connection values with the
        ' stored ones and applies the result back to that table.
        For Each tblReportTable In rptCrystalReport.Database.Tables
            logReportTable = tblReportTable.LogOnInfo

            With logReportTable.ConnectionInfo
                .UserID = _UserID
                .Password = _Password
                .ServerName = _ServerName
                .DatabaseName = _Database
            End With

            tblReportTable.ApplyLogOnInfo(logReportTable)
        Next
    End Sub

    ''' <summary>
    ''' Makes one pass over all report objects, dispatching on Kind, then one pass over sections.
    ''' Setting strings split on | use these indexes: 0 left, 1 top, 2 width, 3 height, 4 font name,
    ''' 5 font size, 6 font style code, 7 color name, 8 alignment name, 9 decimal places, 10
    ''' visible. Which indexes are read depends on the object kind, and index 10 is inverted into
    ''' EnableSuppress, so True shows the object.
    ''' </summary>
    Private Sub sbrScanReportObject(ByVal rptReport As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        For Each objReportObject In rptReport.ReportDefinition.ReportObjects
            If objReportObject.Kind = CrystalDecisions.Shared.ReportObjectKind.TextObject Then

                objTextObject = CType(objReportObject, TextObject)

                With objTextObject

                    If _htLanguage.ContainsKey(.Name) Then
                        .Text = _htLanguage.Item(.Name)
                    End If

                    ' The key is the name up to its first 0 character. txtNote01 and txtNote02
                    ' both look up txtNote, a name without any 0 looks up itself, and a name
                    ' starting with 0 looks up an empty key.
                    If _htReportObjectText.ContainsKey(fxGetSelectedWord(.Name, "0", 0)) Then
                        .Text = _htReportObjectText(fxGetSelectedWord(.Name, "0", 0))
                    End If

                    ' Always replaces any text set above for this object.
                    If .Name = "nblCopyright" Then
                        .Text = sCopyright & vbCrLf & sWebSite
                    End If

                    If _htReportObjectSetting.ContainsKey(.Name) Then

                        sKey = .Name
                        sValue = _htReportObjectSetting(.Name)

                        If .Name <> "nblCopyright" Then
                            ' Fields 0 to 3 are converted to numbers on assignment, so they must
                            ' hold numeric text; an empty field raises a conversion error.
                            .Left = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 0)
                            .Top = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 1)
                            .Width = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 2)
                            .Height = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 3)

                            sFontName = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 4)
                            ' Font size and style are converted to Short and Byte even when no
                            ' font name is given, so both need numeric text. The style code is
                            ' cast straight to FontStyle, so 0 is regular and 3 gives bold plus
                            ' italic.
                            iFontSize = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 5)
                            iFontStyleCode = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 6)

                            ' A size of 0 compares equal to Nothing. A font is therefore built
                            ' only when a name is given and the size is non-zero; otherwise the
                            ' current font stays.
                            If sFontName <> "" And iFontSize <> Nothing Then
                                objFont = New Font(sFontName, iFontSize, CType(iFontStyleCode, FontStyle))
                                .ApplyFont(objFont)
                            End If

                            sColor = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 7)

                            ' An empty color field leaves the color unchanged; any other text is
                            ' looked up as a known color name such as Red.
                            If sColor <> "" Then
                                .Color = Color.FromName(sColor)
                            End If

                            sAlignment = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 8)

                            ' Only these six exact names change the alignment; any other text,
                            ' including an empty field, keeps the current alignment.
                            Select Case sAlignment
                                Case "DefaultAlign"
                                    .ObjectFormat.HorizontalAlignment = CrystalDecisions.Shared.Alignment.DefaultAlign
                                Case "HorizontalCenterAlign"
                                    .ObjectFormat.HorizontalAlignment = Alignment.HorizontalCenterAlign
                                Case "Justified"
                                    .ObjectFormat.HorizontalAlignment = Alignment.Justified
                                Case "LeftAlign"
                                    .ObjectFormat.HorizontalAlignment = Alignment.LeftAlign
                                Case "RightAlign"
                                    .ObjectFormat.HorizontalAlignment = Alignment.RightAlign
                                Case "Decimal"
                                    .ObjectFormat.HorizontalAlignment = Alignment.Decimal
                                Case Else

                            End Select
                        End If

                        If .Name <> "nblVersion" Then
                            .ObjectFormat.EnableSuppress = Not CBool(fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 10))
                        End If

                    End If

                End With
            End If
            ' Field objects get the same layout handling as text objects, plus decimal places. The
            ' date format and parameter steps below run for every field object, with or without a
            ' setting entry.
            If objReportObject.Kind = CrystalDecisions.Shared.ReportObjectKind.FieldObject Then
                objFieldObject = CType(objReportObject, FieldObject)
                With objFieldObject
                    If _htReportObjectSetting.ContainsKey(.Name) Then
                        sKey = .Name
                        sValue = _htReportObjectSetting(.Name)

                        .Left = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 0)
                        .Top = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 1)
                        .Width = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 2)
                        .Height = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 3)

                        sFontName = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 4)
                        iFontSize = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 5)
                        iFontStyleCode = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 6)

                        If sFontName <> "" And iFontSize <> Nothing Then
                            objFont = New Font(sFontName, iFontSize, CType(iFontStyleCode, FontStyle))
                            .ApplyFont(objFont)
                        End If

                        sColor = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 7)

                        If sColor <> "" Then
                            .Color = Color.FromName(sColor)
                        End If

                        sAlignment = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 8)

                        Select Case sAlignment
                            Case "DefaultAlign"
                                .ObjectFormat.HorizontalAlignment = CrystalDecisions.Shared.Alignment.DefaultAlign
                            Case "HorizontalCenterAlign"
                                .ObjectFormat.HorizontalAlignment = Alignment.HorizontalCenterAlign
                            Case "Justified"
                                .ObjectFormat.HorizontalAlignment = Alignment.Justified
                            Case "LeftAlign"
                                .ObjectFormat.HorizontalAlignment = Alignment.LeftAlign
                            Case "RightAlign"
                                .ObjectFormat.HorizontalAlignment = Alignment.RightAlign
                            Case "Decimal"
                                .ObjectFormat.HorizontalAlignment = Alignment.Decimal
                            Case Else
                        End Select

                        ' Any error while setting decimal places is swallowed, so an empty or
                        ' non-numeric field 9 leaves the count unchanged.
                        Try
                            .FieldFormat.NumericFormat.DecimalPlaces = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 9)
                        Catch ex As Exception

                        End Try

                        .ObjectFormat.EnableSuppress = Not CBool(fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 10))
                    End If
                End With
                ' Any error from setting the date parts is swallowed, and the field then keeps its
                ' format.
                Try
                    With objFieldObject.FieldFormat.DateFormat
                        ' 0 gives the month name and four-digit year with no day, 1 the year
                        ' alone, 2 two-digit day and month with the year, 3 two-digit day with the
                        ' month name and year. For example, day 5 shows as 05 under 2 and 3.
                        Select Case _DateFormat
                            Case 0
                                .DayFormat = CrystalDecisions.Shared.DayFormat.NoDay
                                .MonthFormat = CrystalDecisions.Shared.MonthFormat.LongMonth
                                .YearFormat = CrystalDecisions.Shared.YearFormat.LongYear
                            Case 1
                                .DayFormat = CrystalDecisions.Shared.DayFormat.NoDay
                                .MonthFormat = CrystalDecisions.Shared.MonthFormat.NoMonth
                                .YearFormat = CrystalDecisions.Shared.YearFormat.LongYear
                            Case 2
                                .DayFormat = CrystalDecisions.Shared.DayFormat.LeadingZeroNumericDay
                                .MonthFormat = CrystalDecisions.Shared.MonthFormat.LeadingZeroNumericMonth
                                .YearFormat = CrystalDecisions.Shared.YearFormat.LongYear
                            Case 3
                                .DayFormat = CrystalDecisions.Shared.DayFormat.LeadingZeroNumericDay
                                .MonthFormat = CrystalDecisions.Shared.MonthFormat.LongMonth
                                .YearFormat = CrystalDecisions.Shared.YearFormat.LongYear
                        End Select
                    End With
                Catch ex As Exception

                End Try

                ' Each recognised name adds one parameter with a single discrete value taken from
                ' the matching property; names not listed here add nothing.
                Select Case objFieldObject.Name
                    Case "infCompany"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnCompany"
                        DiscreteValue.Value = _Company
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infBranch"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnBranch"
                        DiscreteValue.Value = _Branch
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infAttention"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnAttention"
                        DiscreteValue.Value = _Attention
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infTitle"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnTitle"
                        DiscreteValue.Value = _Title
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infAddress"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnAddress"
                        DiscreteValue.Value = _Address
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infDestination"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnDestination"
                        DiscreteValue.Value = _Destination
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infRemark"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnRemark"
                        DiscreteValue.Value = _Remark
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infPeriod"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnPeriod"
                        DiscreteValue.Value = _Period
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infPay"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnPay"
                        DiscreteValue.Value = _Pay
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infIssueDate"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnIssueDate"
                        DiscreteValue.Value = _IssueDate
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infAmount"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnAmount"
                        DiscreteValue.Value = _Amount
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infSentence1"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnSentence1"
                        DiscreteValue.Value = _Sentence1
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infSentence2"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnSentence2"
                        DiscreteValue.Value = _Sentence2
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infCross"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnCross"
                        DiscreteValue.Value = _Cross
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infAccount"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnAccount"
                        DiscreteValue.Value = _Account
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infOrganization"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnOrganization"
                        DiscreteValue.Value = _Organization
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infPhone"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnPhone"
                        DiscreteValue.Value = _Phone
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                    Case "infDeposit"
                        DiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                        ParameterField = New CrystalDecisions.Shared.ParameterField()

                        ParameterField.ParameterFieldName = "pfnDeposit"
                        DiscreteValue.Value = _Deposit
                        ParameterField.CurrentValues.Add(DiscreteValue)

                        ParameterFields.Add(ParameterField)
                End Select

            End If
            ' Blob fields take left and top directly, but take width and height only when both are
            ' at least 8. Otherwise the object is forced to 8 by 8 and hidden, whatever index 10
            ' says. For example, 0|0|5|400 has width 5, below 8, so it becomes 8 by 8 and
            ' suppressed, while 0|0|120|400 keeps 120 by 400 and reads its visibility from index
            ' 10.
            If objReportObject.Kind = CrystalDecisions.Shared.ReportObjectKind.BlobFieldObject Then
                objBlobFieldObject = CType(objReportObject, BlobFieldObject)
                If _htReportObjectSetting.ContainsKey(objBlobFieldObject.Name) Then
                    With objBlobFieldObject
                        sKey = .Name
                        sValue = _htReportObjectSetting(.Name)

                        .Left = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 0)
                        .Top = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 1)

                        If CInt(fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 2)) >= 8 And _
                        CInt(fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 3)) >= 8 Then
                            .Width = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 2)
                            .Height = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 3)
                            .ObjectFormat.EnableSuppress = Not CBool(fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 10))
                        Else
                            .Width = 8
                            .Height = 8
                            .ObjectFormat.EnableSuppress = True
                        End If

                    End With
                End If
            End If
            ' Line objects read only thickness from field 3, style from field 6, color from field
            ' 7 and visibility from field 10; their position and length are never changed. Style
            ' code 1 is dashed, 2 is dotted and anything else is a single line, and the code must
            ' be numeric because it is stored in a Byte.
            If objReportObject.Kind = CrystalDecisions.Shared.ReportObjectKind.LineObject Then
                objLineObject = CType(objReportObject, LineObject)
                If _htReportObjectSetting.ContainsKey(objLineObject.Name) Then
                    With objLineObject

                        .LineThickness = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 3)
                        iFontStyleCode = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 6)

                        Select Case iFontStyleCode
                            Case 1
                                .LineStyle = CrystalDecisions.Shared.LineStyle.DashLine
                            Case 2
                                .LineStyle = CrystalDecisions.Shared.LineStyle.DotLine
                            Case Else
                                .LineStyle = CrystalDecisions.Shared.LineStyle.SingleLine
                        End Select

                        sColor = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 7)
                        If sColor <> "" Then
                            .LineColor = Color.FromName(sColor)
                        End If

                        .ObjectFormat.EnableSuppress = Not CBool(fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 10))

                    End With
                End If
            End If
            ' Boxes and pictures take only their visibility from index 10.
            If objReportObject.Kind = CrystalDecisions.Shared.ReportObjectKind.BoxObject Then
                objBoxObject = CType(objReportObject, BoxObject)
                If _htReportObjectSetting.ContainsKey(objBoxObject.Name) Then
                    With objBoxObject
                        .ObjectFormat.EnableSuppress = Not CBool(fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 10))
                    End With
                End If
            End If
            If objReportObject.Kind = CrystalDecisions.Shared.ReportObjectKind.PictureObject Then
                objPictureObject = CType(objReportObject, PictureObject)
                If _htReportObjectSetting.ContainsKey(objPictureObject.Name) Then
                    objPictureObject.ObjectFormat.EnableSuppress = Not CBool(fxGetSelectedWord(_htReportObjectSetting(objPictureObject.Name), "|", 10))
                End If
            End If
        Next

        ' Sections are matched by their own names in the same setting table, so a section and an
        ' object that share a name also share one setting string.
        For Each secSection In rptReport.ReportDefinition.Sections
            If _htReportObjectSetting.ContainsKey(secSection.Name) Then
                With secSection
                    ' A bad height shows a message box naming the section, its setting string and
                    ' the error, then the scan carries on with color and visibility.
                    Try
                        .Height = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 3)
                    Catch ex As Exception
                        MsgBox(.Name & "'s height = " & _htReportObjectSetting(.Name) & vbCrLf & ex.Message)
                    End Try

                    sColor = fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 7)
                    If sColor <> "" Then
                        .SectionFormat.BackgroundColor = Color.FromName(sColor)
                    End If

                    ' Sections are hidden through SectionFormat rather than ObjectFormat, and
                    ' index 10 must again be a value CBool accepts.
                    .SectionFormat.EnableSuppress = Not CBool(fxGetSelectedWord(_htReportObjectSetting(.Name), "|", 10))
                End With
            End If

        Next
    End Sub
    ''' <summary>
    ''' Returns field iSequent, counted from 0, of sWholeSentence split on chrSplitter. Nothing and
    ''' "" both give "", because VB compares Nothing as equal to an empty string. Example: for
    ''' "100|200|1500|300|Arial|9|1|Red|LeftAlign|2|True" split on "|", index 4 gives "Arial" and
    ''' index 10 gives "True". An index past the last field raises an exception instead of returning
    ''' "".
    ''' </summary>
    Public Function fxGetSelectedWord(ByVal sWholeSentence As String, ByVal chrSplitter As Char, ByVal iSequent As Byte) As String
        If sWholeSentence = Nothing Then
            fxGetSelectedWord = ""
            Exit Function
        End If

        Dim delimiter As Char() = {chrSplitter}

        ' iSequent is a Byte, so indexes above 255 cannot be passed. Splitting keeps empty fields,
        ' so || yields an empty string at that position.
        fxGetSelectedWord = sWholeSentence.Split(delimiter)(iSequent)
    End Function

    ''' <summary>
    ''' Yes has the value 0 and No the value 1.
    ''' </summary>
    Public Enum eBoolean
        Yes
        No
    End Enum

End Class
