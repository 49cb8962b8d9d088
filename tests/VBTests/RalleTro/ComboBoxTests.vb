Imports RalleTro

Namespace RalleTro

    ''' <summary>
    ''' RalleTro's combo boxes as the program's forms use them: filled by their Load method (or on
    ''' creation), then read through Text, an index or a format field.
    ''' </summary>
    <Collection("RalleTro")>
    Public Class ComboBoxTests

        <Fact>
        Public Sub AllYesNo_TextIsWhatTheListFormsFilterOn()
            ' The list forms add "= True" for "Yes", "= False" for "No" and no condition otherwise.
            Using aynDiscon As New AllYesNoComboBox
                aynDiscon.LoadAllYesNo()
                Assert.Equal(New Object() {"All", "Yes", "No"}, aynDiscon.Items.Cast(Of Object).ToArray)
                Assert.Equal("All", aynDiscon.Text)
                aynDiscon.SelectedIndex = 1
                Assert.Equal("Yes", aynDiscon.Text)
                aynDiscon.SelectedIndex = 2
                Assert.Equal("No", aynDiscon.Text)
            End Using
        End Sub

        <Fact>
        Public Sub AddressFormat_IsObvoVikControlsComboUnderTheProgramsName()
            ' frmOption restores the saved index and shows psDescription in its own
            ' SelectedIndexChanged handler, which runs after the control has set it.
            Using afbAddressFormat As New AddressFormatComboBox
                Dim sTip As String = Nothing
                AddHandler afbAddressFormat.SelectedIndexChanged, Sub() sTip = afbAddressFormat.psDescription
                afbAddressFormat.LoadAddressFormat()
                afbAddressFormat.SelectedIndex = 1
                Assert.IsAssignableFrom(Of ObvoVikControl.adrAddressFormat)(afbAddressFormat)
                Assert.Equal("US", afbAddressFormat.Text)
                Assert.Equal("Place" & vbLf & "City + State/Province + Postal Code" & vbLf & "Country", sTip)
            End Using
        End Sub

        <Fact>
        Public Sub DateFormat_SavedFormatWritesTheDateAsShown()
            ' frmOption saves the index and psDateFormat; the shown item is today in that format.
            Using dfbDateFormat As New DateFormatComboBox
                dfbDateFormat.LoadDate()
                dfbDateFormat.SelectedIndex = 7
                Assert.IsAssignableFrom(Of ObvoVikControl.dtfDateFormat)(dfbDateFormat)
                Assert.Equal("yyMMdd", dfbDateFormat.psDateFormat)
                Assert.Equal(Now.ToString(dfbDateFormat.psDateFormat), dfbDateFormat.Text)
            End Using
        End Sub

        <Fact>
        Public Sub ReportDateFormat_EachIndexShowsTodayInItsPattern()
            ' frmOption keeps only the index; the report header dates follow its pattern.
            Using rfbReportDateFormat As New ReportDateFormatComboBox
                rfbReportDateFormat.LoadDate()
                Assert.Equal("d-MMM-yy", rfbReportDateFormat.psDateFormat)
                For iIndex As Integer = 0 To rfbReportDateFormat.Items.Count - 1
                    rfbReportDateFormat.SelectedIndex = iIndex
                    Assert.Equal(Today.ToString(rfbReportDateFormat.psDateFormat), rfbReportDateFormat.Text)
                Next
            End Using
        End Sub

        <Fact>
        Public Sub WebSafeFont_TextIsACssFontFamilyAndTheIndexRestoresIt()
            ' The site builder writes Text into "font-family: ...;" and saves only the index.
            Using wsfWebSafeFont As New WebSafeFont
                wsfWebSafeFont.LoadWebSafeFont()
                wsfWebSafeFont.SelectedIndex = 8
                Dim sSaved As String = wsfWebSafeFont.Text
                Assert.Equal("Georgia, serif", sSaved)
                For Each sFamily As String In wsfWebSafeFont.Items
                    Assert.Matches("^[^;{}]+, (serif|sans-serif|monospace)$", sFamily)
                Next
                wsfWebSafeFont.LoadWebSafeFont()
                wsfWebSafeFont.SelectedIndex = 8
                Assert.Equal(sSaved, wsfWebSafeFont.Text)
            End Using
        End Sub

        <Fact>
        Public Sub UserLevelAndLicense_HoldTheLevelsAndStatesTheProgramUses()
            ' Access levels run from 0 (none) to 5 (a local admin's); the licence states are the
            ' values the program keeps under CONFIG_HASHTABLE("License").
            Using ualLevel As New UserLevelComboBox, lcbLicense As New LicenseComboBox
                Assert.Equal(New Object() {0, 1, 2, 3, 4, 5}, ualLevel.Items.Cast(Of Object).ToArray)
                Assert.Equal("0", ualLevel.Text)
                Assert.Equal(New Object() {"Trial", "Paid", "Expired", "Suspended", "Cancelled"}, lcbLicense.Items.Cast(Of Object).ToArray)
            End Using
        End Sub

    End Class

End Namespace
