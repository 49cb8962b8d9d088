' Edits document records: the user picks a document in one combo, links it to a report chosen in
' another, and can load or clear its front and back images. Load copies connection settings from
' mdiBusinessSuite2 into clsEagle and clsMDI, fills both combos, sets tooltips and translation,
' and only then sets bNotInitialize so that the event handlers start to act. Selections, edits and
' button clicks update the shared state (iDocumentID, bDataChanged, the current target picture)
' and then call sbrDataGuard, which enables Add, Correct and Delete from that state. Images pass
' between the picture boxes and clsEagle as byte arrays, and gBlankImage takes the place of any
' image that is missing.
Option Explicit On

#Region " Import namespace "
'.netFramework namespace
Imports System.IO 'For Load Image

'customized namespace
Imports NebulaClassLibrary.NebulaClass

#End Region

Public Class frmDocument

#Region " Variable "
    'Class variable
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    ''' <summary>
    ''' Receives connection and help tip settings in sbrApplyOption, and is then used for tooltip
    ''' text, container type detection and form translation.
    ''' </summary>
    Private clsMDI As New clsMDIClass

    'Array variable
    Private aDirectoryFile() As String

    'String variable
    Private sTargetPicture As String
    ''' <summary>
    ''' Name of the loaded document. It is filled when a document is selected and is shown in the
    ''' discontinue and delete message boxes.
    ''' </summary>
    Private sDocumentName As String

    'Numeric variable
    Private gBlankImage() As Byte
    ''' <summary>
    ''' ID of the loaded document. Zero or less means nothing is loaded, which sbrDataGuard uses to
    ''' choose between enabling Add and enabling Correct and Delete.
    ''' </summary>
    Private iDocumentID As Integer

    'Image variable
    Private picTargetPicture As New PictureBox

    'Boolean variable
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Set while the code itself unchecks chkDisconDocument, so that the resulting CheckedChanged
    ''' event and sbrDataGuard do nothing.
    ''' </summary>
    Private bReset As Boolean
    ''' <summary>
    ''' True while a selected record's values are copied into the controls, so the TextChanged and
    ''' CheckedChanged handlers don't count that as a user edit.
    ''' </summary>
    Private bFieldSelect As Boolean
    ''' <summary>
    ''' Unsaved edit flag. Frmdocument_Closing asks before discarding when it is set, and it is
    ''' cleared after a successful add, correct or delete.
    ''' </summary>
    Private bDataChanged As Boolean
    Private bDocumentActive As Boolean

    'MsgBoxResult variable
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult
#End Region

#Region " Variable for control scan "
    ''' <summary>
    ''' The loop variables are fields. Each For Each keeps its own enumerator, so reusing
    ''' ctlContainer in recursive sbrScanControl calls does not move the outer loops.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control
#End Region

#Region " MDI client "
    Private MDI As New mdiBusinessSuite2

#End Region

#Region " Subroutine sbrVariable "
    ''' <summary>
    ''' Acts only when mdiBusinessSuite2.DESIGN is set: it writes the current document ID and report
    ''' ID into the caption, and runs after each state change so the caption follows them.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN = True Then
            'For debug perpose
            Me.Text = "DocID:" & iDocumentID & "  RptID:" & CStr(fcbReportName.SelectedValue)
        End If
    End Sub
#End Region

#Region " Subroutine apply mdi value "
    ''' <summary>
    ''' Must run before sbrApplyConfig and before any clsEagle or clsMDI call, because those use the
    ''' server, database, credentials and datasets copied here.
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
#End Region

#Region " Subroutine apply configuration value "
    ''' <summary>
    ''' Both combos get their display field, and the report combo gets its report type filter of 1,
    ''' before LoadDataSet runs, so the loaded lists already reflect those settings.
    ''' </summary>
    Private Sub sbrApplyConfig()
        'Get ReportName value
        With fcbReportName
            .DisplayField = FieldComboBox.eField.ReportName
            .FindByReportTypeID = 1
            .DisplayField = FieldComboBox.eField.ReportName
            .LoadDataSet()
        End With

        'Get DocumentName value
        With fcbDocumentName
            .DisplayField = FieldComboBox.eField.Document
            .LoadDataSet()
        End With
    End Sub
#End Region

#Region " Subroutine set tool tip of all form controls "
    ''' <summary>
    ''' Visits only the top-level controls. Nested controls are reached through the recursion in
    ''' sbrScanControl.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next
    End Sub
#End Region

#Region " Subroutine for scan control object "
    ''' <summary>
    ''' Looks up help text by form name and control name, passes it through 譯句子 and sets it as the
    ''' tooltip. Children are visited only when the control's exact type appears in
    ''' clsMDI.ContainerType, so children of other control types get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            'Scan sub control if container type control is found  
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
#End Region

#Region " Form Load "
    ''' <summary>
    ''' The order matters: settings first, then the combo data, then tooltips and translation, then
    ''' the initial state. bNotInitialize is set last so that events raised while the combos fill
    ''' are ignored.
    ''' </summary>
    Private Sub frmDocumentLite_Load(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                 Handles MyBase.Load

        'MDI input
        sbrApplyOption()

        'Initial Config 
        sbrApplyConfig()

        'Set tool tip of all object
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            sbrControlSetting()
        End If

        'Translate all object
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' Captures the design-time image in the front box as bytes. These bytes are reused when an
        ' image is cleared and when a stored image is empty.
        gBlankImage = fxReadPictureBoxToImage(picImageFront)

        ' The front image is the target of Load Image and Clear Image until the user switches
        ' tabs.
        sTargetPicture = "Front Image"
        picTargetPicture = picImageFront
        bNotInitialize = True
        bDataChanged = False
        Call sbrDataGuard()

        Call sbrVariable()
    End Sub
#End Region


#Region " Form Closing "
    ''' <summary>
    ''' With unsaved changes, answering No cancels the close. Answering Yes, or having no changes,
    ''' removes this form's name from FORM_OPEN_ARRAYLIST so it is no longer counted as open.
    ''' </summary>
    Private Sub frmDocument_Closing(ByVal sender As Object, _
                                    ByVal e As System.ComponentModel.CancelEventArgs) _
                                Handles MyBase.Closing

        If bDataChanged = True Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), _
                              MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub
#End Region


#Region "  FieldComboBox Select Event "
    Private Sub fcbReportName_SelectedIndexChanged(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) _
                                               Handles fcbReportName.SelectedIndexChanged
        ' Reacts only to user-driven changes made after load, then re-evaluates the buttons for
        ' the new report.
        If fcbReportName.NotSystemChange = True And bNotInitialize = True Then
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Loads the chosen record through 讀文件 and copies the properties it fills (name, discontinue
    ''' flag, both images) into the form.
    ''' </summary>
    Private Sub fcbDocumentName_SelectedIndexChanged(ByVal sender As System.Object, _
                                                     ByVal e As System.EventArgs) _
                                                 Handles fcbDocumentName.SelectedIndexChanged
        If fcbDocumentName.NotSystemChange = True And bNotInitialize = True Then
            With clsEagle
                'Read table to target variable
                iDocumentID = CType(fcbDocumentName.SelectedValue, Integer)
                .讀文件(iDocumentID)

                'Put target variable to Form
                sDocumentName = .psDocumentName
                ' Suppresses the CheckedChanged and TextChanged handlers, so showing a stored
                ' record does not set bDataChanged.
                bFieldSelect = True
                chkDisconDocument.Checked = .pbDisconDocument
                Call sbrPutImageToPictureBox(picImageFront, .pgDocumentImageFront)
                Call sbrPutImageToPictureBox(picImageBack, .pgDocumentImageBack)
                bFieldSelect = True
                chkDisconDocument.Checked = .pbDisconDocument
                ' Cleared only after every control is filled, so edits the user makes afterwards
                ' are tracked again.
                bFieldSelect = False
            End With

            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub fcbDocumentName_TextChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDocumentName.TextChanged
        ' Typing a name counts as an edit only after load, outside a reset, and outside a record
        ' fill. The guard is re-run because the text decides whether Add is allowed.
        If bNotInitialize = True And bReset = False And bFieldSelect = False Then
            bDataChanged = True
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub tbcDocumentImage_SelectedIndexChanged(ByVal sender As System.Object, _
                                                      ByVal e As System.EventArgs) _
                                                  Handles tbcDocumentImage.SelectedIndexChanged

        ' Switches the target of the image buttons to match the visible tab. A tab with any other
        ' name leaves the previous target in place.
        If bNotInitialize = True Then
            'Set sender
            Select Case tbcDocumentImage.SelectedTab.Name
                Case Is = "tabFrontPage"
                    sTargetPicture = "Front Image"
                    picTargetPicture = picImageFront
                Case Is = "tabBackPage"
                    sTargetPicture = "Back Image"
                    picTargetPicture = picImageBack
            End Select
            Call sbrDataGuard()
        End If
    End Sub

    Private Sub chkDisconDocument_CheckedChanged(ByVal sender As System.Object, _
                                                 ByVal e As System.EventArgs) _
                                             Handles chkDisconDocument.CheckedChanged

        If bNotInitialize = True And bReset = False And bFieldSelect = False Then
            With clsEagle
                ' Changes are checked only when a document is loaded. With iDocumentID at 0,
                ' ticking the box does not mark the form as changed.
                If iDocumentID > 0 Then
                    If chkDisconDocument.Checked = True Then
                        '檢查是否仍是活躍，是的話撤消
                        If .查仍活躍(EagleClass.eTable.DOCUMENT, iDocumentID) = True Then
                            MsgBox("'" & sDocumentName & .譯句子("' still active, discontinue is not allow."), , _
                                    .譯句子("Discontinue Document"))
                            bReset = True
                            chkDisconDocument.Checked = False
                            bReset = False
                        Else
                            bDataChanged = True
                        End If
                    Else
                        bDataChanged = True
                    End If
                End If
            End With
        End If
    End Sub
#End Region

#Region " Form Context Menu "
    ''' <summary>
    ''' Opens the relabel dialog modally. An empty rsNewText means nothing changes, so no controls
    ''' are retranslated.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmNew As New frmChangeLabel

        With frmNew
            .rfrmScannedForm = Me
            .ShowDialog()

            If .rsNewText <> "" Then
                Call clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                ' Re-reads the translation dataset from mdiBusinessSuite2 after the relabel, so
                ' that later 譯句子 calls use it.
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Fills the help dialog from 讀幫助 using the form name for both arguments. The usage and
    ''' activity status panels are filled only when a document is loaded.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmNew As New frmHelp

        'Fill Help Tip
        With clsEagle
            .讀幫助(Me.Name, Me.Name)
            frmNew.txtHelpTitle.Text = .psHelpTipTitle
            frmNew.txtHelpNote.Text = .psHelpTipNote
        End With

        'Display Current Document Name
        If iDocumentID > 0 Then
            frmNew.pnlName.Text = sDocumentName

            With frmNew.pnlStatus1
                If clsEagle.查已使用(EagleClass.eTable.DOCUMENT, iDocumentID) Then
                    .Text = clsEagle.譯句子("Document used")
                Else
                    .Text = clsEagle.譯句子("Document never use")
                End If
                .ToolTipText = clsEagle.譯句子("Can't Delete if used")
            End With

            With frmNew.pnlStatus2
                If clsEagle.查仍活躍(EagleClass.eTable.DOCUMENT, iDocumentID) Then
                    .Text = clsEagle.譯句子("Still active")
                Else
                    .Text = clsEagle.譯句子("Not active")
                End If
                .ToolTipText = clsEagle.譯句子("Can't mark Discontinue if still active.")
            End With
        End If

        frmNew.ShowDialog()
        frmNew.Dispose()
    End Sub

#End Region

#Region " btn Handle "
    Private Sub btnLoadImage_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                               Handles btnLoadImage.Click
        ' Acts on whichever picture box the current tab selected.
        If sTargetPicture <> "" Then
            Call sbrOpenImageToPictureBox(picTargetPicture)
        End If
    End Sub

    Private Sub btnClearImage_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                Handles btnClearImage.Click
        If sTargetPicture <> "" Then
            mbrOkCancel = MsgBox("'" & sTargetPicture & clsEagle.譯句子("' will be Cleared!"), _
                                  MsgBoxStyle.OkCancel, clsEagle.譯句子("Clear Image"))
            If mbrOkCancel = MsgBoxResult.Ok Then
                ' Puts the blank image bytes back into the target box rather than leaving it
                ' empty, so saving later sends those bytes.
                Call sbrPutImageToPictureBox(picTargetPicture, gBlankImage)
                bDataChanged = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the selected report ID, the typed name and both images as bytes. On success the combo
    ''' is reloaded and the new record is selected through piDocumentID before the flags and buttons
    ''' are reset.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        '新增文件
        Call clsEagle.增文件(CInt(fcbReportName.SelectedValue), _
                             fcbDocumentName.Text, _
                             fxReadPictureBoxToImage(picImageFront), _
                             fxReadPictureBoxToImage(picImageBack), _
                             EagleClass.ePOP.ALL)

        '新增的文件加入至fcb內並顯示，清除bDataChanged，更新所有資訊
        If clsEagle.pbSuccess = True Then
            With fcbDocumentName
                .LoadDataSet()
                .SelectedValue = clsEagle.piDocumentID
            End With
            bDataChanged = False
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Saves the loaded record's report, name, images and discontinue flag under iDocumentID, then
    ''' reloads the combo and reselects the same ID so the list shows the saved name.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        '更新文件
        Call clsEagle.改文件(iDocumentID, _
                             CInt(fcbReportName.SelectedValue), _
                             fcbDocumentName.Text, _
                             fxReadPictureBoxToImage(picImageFront), _
                             fxReadPictureBoxToImage(picImageBack), _
                             chkDisconDocument.Checked, _
                             EagleClass.ePOP.ALL)

        '會更新文件加入至fcb內並顯示，清除bDataChanged，更新所有資訊
        If clsEagle.pbSuccess = True Then
            With fcbDocumentName
                .LoadDataSet()
                .SelectedValue = iDocumentID
            End With
            bDataChanged = False
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        '先設立eagle
        With clsEagle

            '檢查是否已被使用，未被使用才刪除
            If .查已使用(EagleClass.eTable.DOCUMENT, iDocumentID) = False Then
                mbrOkCancel = MsgBox("'" & sDocumentName & .譯句子("' will be Deleted permanently!"), _
                                      MsgBoxStyle.OkCancel, .譯句子("Delete Document"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    .刪文件(iDocumentID, EagleClass.ePOP.ALL)

                    If .pbSuccess = True Then
                        ' Resetting the ID makes sbrDataGuard disable Correct and Delete, because
                        ' no record is loaded any more.
                        iDocumentID = 0
                        fcbDocumentName.LoadDataSet()
                        bDataChanged = False
                        Call sbrDataGuard()
                        Call sbrVariable()
                    End If
                End If
            Else
                MsgBox("'" & sDocumentName & .譯句子("' is used in other table. Delete is not allow."), vbOKOnly, .譯句子("Delete Document"))
            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

#Region " Subroutine for picture handling "

    ''' <summary>
    ''' Reads the chosen file fully into memory before decoding it, so the file is not kept locked.
    ''' The previous image is disposed only after the new one is assigned, so the box never points
    ''' at a disposed image.
    ''' </summary>
    Private Sub sbrOpenImageToPictureBox(ByVal _PictureBox As PictureBox)
        '--------------------------------------------------------------
        ' Opens the bitmap which the user selects and puts it on the 
        ' _PictureBox.
        '--------------------------------------------------------------
        With OpenFileDialog1
            .Title = "Load " & sTargetPicture
            .Filter = "Image file|*.bmp; *.tif; *.png; *.jpg|Bitmaps|*.bmp|TIFFs|*.tif|PNGs|*.png|JPEGs|*.jpg"
            .FilterIndex = 1
        End With

        If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            ' The file is read into memory, so it is not held open while the image is in use.
            Dim oldImage As Image = _PictureBox.Image
            ' The MemoryStream is left open, because a GDI+ image built from a stream needs that
            ' stream for as long as the image is used.
            _PictureBox.Image() = System.Drawing.Bitmap.FromStream(New MemoryStream(File.ReadAllBytes(OpenFileDialog1.FileName)))
            If oldImage IsNot Nothing Then
                oldImage.Dispose()
            End If

            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the image in its own RawFormat, so a loaded PNG comes back as PNG bytes. An empty box
    ''' returns gBlankImage instead.
    ''' </summary>
    Private Function fxReadPictureBoxToImage(ByVal _PictureBox As PictureBox) As Byte()
        Dim tgTempStream As MemoryStream

        '--------------------------------------------------------------
        ' Purpose   Read PictureBox to Image and return to byte array
        ' Accepts   Photo from _PictureBox
        ' Returns   Raw data array
        '--------------------------------------------------------------
        If _PictureBox.Image Is Nothing Then
            Return gBlankImage
        Else
            tgTempStream = New MemoryStream()
            _PictureBox.Image.Save(tgTempStream, _PictureBox.Image.RawFormat)
            Return tgTempStream.ToArray()
        End If
    End Function

    ''' <summary>
    ''' A Nothing or zero-length array is replaced by gBlankImage before decoding. For example, a
    ''' record stored without a back image shows the blank image.
    ''' </summary>
    Private Sub sbrPutImageToPictureBox(ByVal _PictureBox As PictureBox, _
                                        ByVal _Image() As Byte)
        Dim tgTempStream As MemoryStream
        '--------------------------------------------------------
        ' Purpose  Read Image to PictureBox 
        ' Accepts  Photo from _Image byte array
        '          PictureBox desination
        '--------------------------------------------------------
        If _Image Is Nothing Then
            _Image = gBlankImage
        Else
            If _Image.Length = 0 Then
                _Image = gBlankImage
            End If
        End If

        ' This stream is likewise left open for the lifetime of the Bitmap created from it.
        tgTempStream = New MemoryStream(_Image)
        _PictureBox.Image = Bitmap.FromStream(tgTempStream)

    End Sub
#End Region

#Region " Subroutine button guard "
    ''' <summary>
    ''' Does nothing during a reset or before load finishes. For example, with no record loaded, the
    ''' name "Invoice" and report ID 3, only Add is enabled. With record 5 loaded and report ID 0,
    ''' only Delete is enabled.
    ''' </summary>
    Private Sub sbrDataGuard()
        If bReset = False And bNotInitialize = True Then
            'Master Data Guard
            If iDocumentID <= 0 And Trim(fcbDocumentName.Text) = "" Or fcbDocumentName.IsBlank Then
                btnAdd.Enabled = False
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
                'Master Data Guard
                If CInt(fcbReportName.SelectedValue) <= 0 Then
                    btnAdd.Enabled = False
                    btnCorrect.Enabled = False
                Else
                    'Add Data Guard
                    If iDocumentID <= 0 And Not (Trim(fcbDocumentName.Text) = "") Then
                        btnAdd.Enabled = True
                    Else
                        btnAdd.Enabled = False
                    End If

                    'Correct Data Guard
                    btnCorrect.Enabled = (iDocumentID > 0)
                End If

                'Delete Data Guard
                btnDelete.Enabled = (iDocumentID > 0)
            End If
        End If
    End Sub
#End Region


End Class
