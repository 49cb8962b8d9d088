''' <summary>
''' Lets the user view, replace, clear and save the signature image of the employee whose ID is in
''' mdiBusinessSuite2.EMPLOYEE_ID. On load, the form configures clsEagle and clsMDI, may set
''' tooltips, keeps the picture box's initial image as the blank image, then shows the stored
''' signature and the employee's name. Loading, clearing and saving all go through
''' fxReadPictureBoxToImage and sbrPutImageToPictureBox, which convert between the picture box and a
''' byte array. bDataChanged is set by loading or clearing an image and reset by a successful save,
''' and it decides whether closing asks for confirmation.
''' </summary>
Public Class frmSignature

    '---------------------------------------------------------------------------
    '       Control Setting Sub Routine, part of Control Setting
    '---------------------------------------------------------------------------
    ' Eagle Class
    Dim clsEagle As New EagleClass
    ' Nebula Class
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    'MDI Class
    Dim clsMDI As New clsMDIClass

    Dim picTargetPicture As New PictureBox
    ''' <summary>
    ''' Holds the bytes of the image the picture box has when the form loads, taken before the
    ''' stored signature is shown. It is the fallback for missing or empty image data and is what
    ''' the clear button shows.
    ''' </summary>
    Dim gBlankImage() As Byte

    Dim bNotInitialize As Boolean
    Dim bFieldSelect As Boolean
    Dim bKeyUpEvent As Boolean
    Dim bCellChange As Boolean
    Dim bReset As Boolean
    Dim bToTextSub As Boolean
    ''' <summary>
    ''' Set when the user loads or clears an image, and cleared again after a successful save so the
    ''' closing prompt is skipped.
    ''' </summary>
    Dim bDataChanged As Boolean

    Dim bReadInstruction As Boolean


    Dim mbrOkCancel As MsgBoxResult
    Dim mbrYesNo As MsgBoxResult
    Dim ctlForm As Control
    Dim ctlContainer As Control


    Dim MDI As New mdiBusinessSuite2


    Private Sub sbrVariable()
        '   Define Variables
    End Sub

    ''' <summary>
    ''' Copies the connection and dataset settings from mdiBusinessSuite2 into both helper objects.
    ''' Load calls it first because the later calls read through clsEagle and clsMDI.
    ''' </summary>
    Private Sub sbrApplyOption()
        'Set up class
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

    Private Sub sbrControlSetting()
        'Setting all controls on the form.
        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets a tooltip from the help text found by form name and control name. It recurses into
    ''' child controls only when the control's type is listed in clsMDI.ContainerType, so controls
    ''' inside other kinds of control get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            'Set ToolTip 
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Name, .Name)))

            'Look for the Container, only Container should be understand as a Container
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If


        End With

    End Sub

    Private Sub frmSignatureLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' This must run before the stored signature is shown, so that gBlankImage holds the form's
        ' initial image rather than the employee's signature.
        gBlankImage = fxReadPictureBoxToImage()
        sbrPutImageToPictureBox(clsEagle.取員工簽名(mdiBusinessSuite2.EMPLOYEE_ID))

        clsEagle.讀員工(mdiBusinessSuite2.EMPLOYEE_ID)
        pnlFullName.Text = clsEagle.psFullName

        bNotInitialize = True
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()

    End Sub

    ''' <summary>
    ''' When bDataChanged is set, answering No cancels the close. In every other case the form's
    ''' Name is removed from FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmSignatureLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))

            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Name)
            End If
        Else
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Name)
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel

        '改成彈出視窗的方法
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            ' An empty rsNewText means the dialog gave no new label, so nothing is retranslated.
            ' When rbReverse is set, the whole form is retranslated from the dataset after the
            ' affected controls.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            End If

            .Dispose()
        End With

    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelpTip As New frmHelp

        With frmHelpTip
            clsEagle.讀幫助(Name, Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .pnlName.Text = clsEagle.psFullName & " (" & clsEagle.psEmployeeNo & ")"

            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub btnLoadImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadImage.Click
        sbrOpenImageToPictureBox()
    End Sub

    Private Sub btnClearImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearImage.Click
        mbrOkCancel = MsgBox(clsEagle.譯句子("Signature will be Cleared!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Clear Image"))

        If mbrOkCancel = MsgBoxResult.Ok Then
            ' Clearing shows the blank image rather than setting no image, so a later save stores
            ' the blank image's bytes.
            sbrPutImageToPictureBox(gBlankImage)
            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the current picture bytes. The form closes only when pbSuccess reports success, and
    ''' bDataChanged is cleared first so the closing handler does not prompt.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Use the new EagleClass lib.
        clsEagle.改員工_簽名(mdiBusinessSuite2.EMPLOYEE_ID, fxReadPictureBoxToImage, EagleClass.ePOP.ALL)
        ' if success  
        If clsEagle.pbSuccess Then
            bDataChanged = False
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub sbrOpenImageToPictureBox()
        With OpenFileDialog1
            .Reset()
            .Title = clsEagle.譯句子("Load Signature Image")
            .Filter = "Image file|*.bmp; *.tif; *.png; *.jpg|Bitmaps|*.bmp|TIFFs|*.tif|PNGs|*.png|JPEGs|*.jpg"
            .FilterIndex = 1
        End With

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim imgOld As Image = picSignature.Image
            ' The whole file is read into memory before decoding, so the Image does not keep the
            ' file open. The previous image is disposed only after the new one is assigned.
            picSignature.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(OpenFileDialog1.FileName)))
            If Not imgOld Is Nothing Then imgOld.Dispose()
            bDataChanged = True
        End If
    End Sub

    Private Function fxReadPictureBoxToImage() As Byte()
        ' This sub change an image in the pictureBox to a byte array for save to SQL server.
        If picSignature.Image Is Nothing Then Return gBlankImage

        Dim imgMemory As New IO.MemoryStream
        ' Saving in the image's own RawFormat keeps the original encoding, so a PNG loaded from a
        ' file is stored as PNG bytes.
        picSignature.Image.Save(imgMemory, picSignature.Image.RawFormat)
        Return imgMemory.ToArray
    End Function

    ''' <summary>
    ''' Both Nothing and a zero-length array fall back to gBlankImage before decoding.
    ''' </summary>
    Private Sub sbrPutImageToPictureBox(ByVal _Image() As Byte)
        If _Image Is Nothing Then
            _Image = gBlankImage
        ElseIf _Image.Length = 0 Then
            _Image = gBlankImage
        End If

        ' The stream is not closed because Image.FromStream needs it to stay open for the lifetime
        ' of the image.
        Dim imgMemory As New IO.MemoryStream(_Image)
        picSignature.Image = Image.FromStream(imgMemory)
    End Sub

    Private Function fxInstructionDataError() As Boolean

    End Function

    Private Function fxItemDataError() As Boolean

    End Function

    Private Sub sbrDataGuard()

    End Sub

End Class
