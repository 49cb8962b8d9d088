Imports RalleTro

Namespace RalleTro

    ''' <summary>
    ''' The rules the amount boxes and the period filter rest on: number state and colour from the
    ''' text, the keys a box lets through, its limits, and a period name turned into two dates.
    ''' </summary>
    <Collection("RalleTro")>
    Public Class NumberAndPeriodTests

        ' Raises the key events a user's typing raises.
        Private Class TypedNumberBox : Inherits NumberBox
            ''' <summary>
            ''' Calls the protected OnKeyPress directly, so the NumberBox's own key filter runs
            ''' without a window or keyboard. True means the box left Handled False, that is, it let
            ''' the character through.
            ''' </summary>
            Public Function Press(ByVal cKey As Char) As Boolean
                Dim e As New KeyPressEventArgs(cKey)
                OnKeyPress(e)
                Return Not e.Handled
            End Function
        End Class

        ''' <summary>
        ''' This is the same harness for CodeBox. Its key filter is run through OnKeyPress, and a
        ''' True result means the key was accepted.
        ''' </summary>
        Private Class TypedCodeBox : Inherits CodeBox
            Public Function Press(ByVal cKey As Char) As Boolean
                Dim e As New KeyPressEventArgs(cKey)
                OnKeyPress(e)
                Return Not e.Handled
            End Function
        End Class

        <Fact>
        Public Sub NumberBox_JudgesNumberRangeAndZeroFromItsText()
            ' With limits 1 to 100 and zero disallowed, the text walks through four states: in
            ' range, overflow, disallowed zero and not a number. Each state is checked both as a
            ' flag and as a back colour.
            Using nbxAmount As New NumberBox With {.NumberMin = 1, .NumberMax = 100, .AllowZero = False}
                nbxAmount.Text = "50"
                Assert.True(nbxAmount.NotError)
                Assert.Equal(SystemColors.Window, nbxAmount.BackColor)
                ' This text is taken as a number above NumberMax 100, not as a non-number, so
                ' overflow and orange apply.
                nbxAmount.Text = "1,000.5"
                Assert.True(nbxAmount.IsOverflow)
                Assert.True(nbxAmount.IsError)
                Assert.Equal(Color.Orange, nbxAmount.BackColor)
                ' Zero below NumberMin: the pink of a disallowed zero wins over the orange.
                nbxAmount.Text = "0"
                Assert.True(nbxAmount.IsZero)
                Assert.True(nbxAmount.IsError)
                Assert.Equal(Color.LightPink, nbxAmount.BackColor)
                ' Two decimal points cannot parse, so the box gets NotNumber and Tomato, a colour
                ' apart from the overflow orange and the zero pink.
                nbxAmount.Text = "1.2.3"
                Assert.True(nbxAmount.NotNumber)
                Assert.True(nbxAmount.IsError)
                Assert.Equal(Color.Tomato, nbxAmount.BackColor)
                ' A read-only box is grey but still judged.
                nbxAmount.ReadOnly = True
                ' "7" lies within 1 to 100. The colour now follows ReadOnly (Control grey) instead
                ' of the Window colour an editable valid box gets.
                nbxAmount.Text = "7"
                Assert.True(nbxAmount.NotError)
                Assert.Equal(SystemColors.Control, nbxAmount.BackColor)
            End Using
        End Sub

        <Fact>
        Public Sub NumberBox_LetsOnlyNumberKeysThrough()
            Using nbxAmount As New TypedNumberBox
                ' Digits, comma, period, minus and backspace (ChrW(8)) must pass. The message
                ' shows the character code because backspace prints as nothing.
                For Each cKey As Char In "0123456789,.-" & ChrW(8)
                    Assert.True(nbxAmount.Press(cKey), "refused " & AscW(cKey))
                Next
                ' Letters (including E), plus, space and the dollar sign are refused.
                For Each cKey As Char In "aE+ $"
                    Assert.False(nbxAmount.Press(cKey), "let through " & cKey)
                Next
            End Using
        End Sub

        <Fact>
        Public Sub NumberBox_LimitsAreCappedAndDigitRejudgesTheSameText()
            Using nbxAmount As New NumberBox
                ' Limits are clamped to ±9999999999999.99 when set, so 1.0E+15 is stored as
                ' 9999999999999.99 and -1.0E+15 as its negative.
                nbxAmount.NumberMax = 1.0E+15D
                nbxAmount.NumberMin = -1.0E+15D
                Assert.Equal(9999999999999.99D, nbxAmount.NumberMax)
                Assert.Equal(-9999999999999.99D, nbxAmount.NumberMin)
                ' Digit assigns the text and judges it against the current limits.
                nbxAmount.Digit = "50"
                Assert.True(nbxAmount.NotOverflow)
                ' Lowering the limit alone judges nothing; passing the same digits again does.
                nbxAmount.NumberMax = 10
                Assert.True(nbxAmount.NotOverflow)
                ' The text stays "50". Only the judgement changes, because 50 is now above
                ' NumberMax 10.
                nbxAmount.Digit = "50"
                Assert.Equal("50", nbxAmount.Text)
                Assert.True(nbxAmount.IsOverflow)
            End Using
        End Sub

        <Fact>
        Public Sub NumberBox_TakesANumberTooLongForADecimalAsOverflow()
            Using nbxAmount As New NumberBox
                ' Thirty nines exceed Decimal's range of 29 digits, so the value cannot be held at
                ' all. The box still reports overflow and orange, not NotNumber and Tomato.
                nbxAmount.Text = New String("9"c, 30)
                Assert.True(nbxAmount.IsOverflow)
                Assert.True(nbxAmount.IsError)
                Assert.Equal(Color.Orange, nbxAmount.BackColor)
            End Using
        End Sub

        <Fact>
        Public Sub NumberUpDown_JudgesTheTextAgainstMinimumAndMaximum()
            ' Minimum 0 leaves the value at 0, so IsZero starts True. While the box is enabled,
            ' the disallowed zero is not yet an error.
            Using nudQuantity As New NumberUpDown With {.Minimum = 0, .Maximum = 10, .AllowZero = False}
                Assert.True(nudQuantity.IsZero)
                Assert.True(nudQuantity.NotError)
                nudQuantity.Enabled = False
                ' A disabled box is grey and a disallowed zero is now an error.
                Assert.True(nudQuantity.IsError)
                Assert.Equal(SystemColors.Control, nudQuantity.BackColor)
                ' Typed: setting Text would bring it into range.
                nudQuantity.Controls.OfType(Of TextBox).Single.Text = "12"
                ' Once the box is enabled again, the overflow orange shows in place of the
                ' disabled grey.
                nudQuantity.Enabled = True
                Assert.True(nudQuantity.IsOverflow)
                Assert.True(nudQuantity.IsError)
                Assert.Equal(Color.Orange, nudQuantity.BackColor)
                ' "4" lies between 0 and 10. After the same disable and enable steps as above, the
                ' box ends valid and in the Window colour.
                nudQuantity.Text = "4"
                nudQuantity.Enabled = False
                nudQuantity.Enabled = True
                Assert.True(nudQuantity.NotError)
                Assert.Equal(SystemColors.Window, nudQuantity.BackColor)
            End Using
        End Sub

        <Fact>
        Public Sub NumberUpDown_TakesATypedNumberTooLongForADecimalAsOverflow()
            Using nudQuantity As New NumberUpDown With {.Maximum = 10}
                ' Thirty nines typed into the inner TextBox count as overflow here too, as in the
                ' NumberBox test, rather than as not a number.
                nudQuantity.Controls.OfType(Of TextBox).Single.Text = New String("9"c, 30)
                Assert.True(nudQuantity.IsOverflow)
                Assert.Equal(Color.Orange, nudQuantity.BackColor)
            End Using
        End Sub

        <Fact>
        Public Sub NumberUpDown_ValueChangedReadersSeeTheNewValueJudged()
            ' Value starts at 1. DownButton steps it by the default Increment of 1 to 0, a
            ' disallowed zero. The handler already reads IsError True, so the judgement is made
            ' before ValueChanged handlers run. UpButton back to 1 clears it.
            Using nudQuantity As New NumberUpDown With {.AllowZero = False, .Value = 1}
                ' A form's ValueChanged handler checks IsError to enable its buttons.
                Dim bErrorSeen As Boolean
                AddHandler nudQuantity.ValueChanged, Sub() bErrorSeen = nudQuantity.IsError
                nudQuantity.DownButton()
                Assert.True(bErrorSeen)
                nudQuantity.UpButton()
                Assert.False(bErrorSeen)
            End Using
        End Sub

        <Fact>
        Public Sub NumberUpDown_ShowsItsTextBesideTheButtonsAndTakesADigitTypedOverIt()
            Using frmHost As New Form, nudDays As New NumberUpDown
                frmHost.Controls.Add(nudDays)
                ' The host form is shown so the children get a real layout. The loop then checks
                ' that every other child starts at or right of the TextBox's right edge, so
                ' nothing overlaps the text.
                frmHost.Show()
                Dim txtEntry As TextBox = nudDays.Controls.OfType(Of TextBox).Single()
                For Each ctlButtons As Control In nudDays.Controls
                    Assert.True(ctlButtons Is txtEntry OrElse txtEntry.Right <= ctlButtons.Left)
                Next
                ' The user selects the 0 and types 7.
                txtEntry.SelectAll()
                ' This replaces the selected "0" with "7" as typing would, and Value reads 7
                ' straight away.
                txtEntry.SelectedText = "7"
                Assert.Equal(7D, nudDays.Value)
            End Using
        End Sub

        <Fact>
        Public Sub Period_NamesBecomeFromAndTillDates()
            Dim yToday As Date = Today
            Dim yMonth As New Date(yToday.Year, yToday.Month, 1)
            ' Gives the first month of the current quarter. For example, August: (8 - 1) \ 3 = 2,
            ' then 2 * 3 + 1 = 7, so the quarter starts on 1 July.
            Dim yQuarter As New Date(yToday.Year, ((yToday.Month - 1) \ 3) * 3 + 1, 1)
            Using pcbPeriod As New PeriodComboBox
                pcbPeriod.LoadPeriod()
                ' LoadPeriod selects "From Year 2000". Here and for every "From ..." period and
                ' "<All>", the till date is 12/31/2078.
                Assert.Equal("From Year 2000", pcbPeriod.Text)
                Assert.Equal(#1/1/2000#, pcbPeriod.pyDateFrom)
                Assert.Equal(#12/31/2078#, pcbPeriod.pyDateTill)

                ' Selects an item by its exact text and returns its from and till dates.
                Dim Period = Function(sName As String) As Date()
                                 pcbPeriod.SelectedIndex = pcbPeriod.Items.IndexOf(sName)
                                 Return New Date() {pcbPeriod.pyDateFrom, pcbPeriod.pyDateTill}
                             End Function
                Assert.Equal(New Date() {#1/1/1920#, #12/31/2078#}, Period("<All>"))
                Assert.Equal(New Date() {yToday, yToday}, Period("Today"))
                Assert.Equal(New Date() {yToday.AddDays(-1), yToday.AddDays(-1)}, Period("Yesterday"))
                Assert.Equal(New Date() {yMonth, yMonth.AddMonths(1).AddDays(-1)}, Period("This Month"))
                Assert.Equal(New Date() {yMonth.AddMonths(-1), yMonth.AddDays(-1)}, Period("Last Month"))
                Assert.Equal(New Date() {yQuarter, yQuarter.AddMonths(3).AddDays(-1)}, Period("This Quarter"))
                Assert.Equal(New Date() {yQuarter.AddMonths(-3), yQuarter.AddDays(-1)}, Period("Last Quarter"))
                Assert.Equal(New Date() {New Date(yToday.Year - 1, 1, 1), New Date(yToday.Year - 1, 12, 31)}, Period("Last Year"))
                Assert.Equal(New Date() {yToday.AddDays(-7), #12/31/2078#}, Period("From Past 1 Week"))
                ' DayOfWeek is 0 for Sunday, so this is the Sunday on or before today. On a
                ' Wednesday (3) it steps back three days, and the week runs Sunday to Saturday.
                Dim yWeek As Date = yToday.AddDays(-yToday.DayOfWeek)
                Assert.Equal(New Date() {yWeek, yWeek.AddDays(6)}, Period("This Week"))
                Assert.Equal(New Date() {yWeek.AddDays(-7), yWeek.AddDays(-1)}, Period("Last Week"))
            End Using
        End Sub

        <Fact>
        Public Sub Period_NamesBecomeTheSameDatesInADayFirstCulture()
            Dim ciUser As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            ' This switches to a day-first culture. Finally puts the user's culture back so later
            ' tests keep it, and the expected dates match the month-first test.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
            Try
                Dim yToday As Date = Today
                Dim yMonth As New Date(yToday.Year, yToday.Month, 1)
                Using pcbPeriod As New PeriodComboBox
                    pcbPeriod.LoadPeriod()
                    Dim Period = Function(sName As String) As Date()
                                     pcbPeriod.SelectedIndex = pcbPeriod.Items.IndexOf(sName)
                                     Return New Date() {pcbPeriod.pyDateFrom, pcbPeriod.pyDateTill}
                                 End Function
                    Assert.Equal(New Date() {New Date(yToday.Year, 1, 1), New Date(yToday.Year, 12, 31)}, Period("This Year"))
                    Assert.Equal(New Date() {yMonth, yMonth.AddMonths(1).AddDays(-1)}, Period("This Month"))
                    Assert.Equal(New Date() {New Date(yToday.Year - 1, 1, 1), New Date(yToday.Year - 1, 12, 31)}, Period("Last Year"))
                    ' This starts on the first of the previous month and stays open to 2078.
                    Assert.Equal(New Date() {yMonth.AddMonths(-1), #12/31/2078#}, Period("From Last Month"))
                End Using
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = ciUser
            End Try
        End Sub

        <Fact>
        Public Sub CodeBox_TakesBarCodeCharactersAndEndsAScanOnEnter()
            ' The two boxes differ only in BoxType. The BarCode box takes Enter, while the
            ' ProductBarcode box uses Enter to end a scan.
            Using codItem As New TypedCodeBox With {.BoxType = CodeBox.eBoxType.BarCode},
                  codScan As New TypedCodeBox With {.BoxType = CodeBox.eBoxType.ProductBarcode}
                ' The BarCode box takes digits, letters of both cases, - . / + % $ and backspace.
                For Each cKey As Char In "09AZaz-./+%$" & ChrW(8)
                    Assert.True(codItem.Press(cKey), "refused " & cKey)
                Next
                ' It refuses a space, a non-breaking space (160) and an accented letter.
                For Each cKey As Char In " " & ChrW(160) & "é"
                    Assert.False(codItem.Press(cKey), "let through " & AscW(cKey))
                Next
                Assert.True(codItem.Press(ControlChars.Cr))
                ' The ProductBarcode box consumes Enter, but digits still pass.
                Assert.False(codScan.Press(ControlChars.Cr))
                Assert.True(codScan.Press("7"c))
            End Using
        End Sub

    End Class

End Namespace
