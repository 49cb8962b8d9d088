Imports NebulaClassLibrary

Namespace Nebula

    ''' <summary>
    ''' The text helpers NebulaClass gives the program: control and file names cut at their
    ''' separators, captions translated by control name, report formulas and addresses built.
    ''' </summary>
    Public Class NebulaTextTests

        Private ReadOnly clsNebula As New NebulaClass With {.IsWinForm = False}

        <Fact>
        Public Sub LastPiece_TakesTheTextAfterTheLastSeparator()
            ' The report and sheet forms read a report object's name after its last "." and a
            ' file's name after its last "\".
            Assert.Equal("txtCompanyName", clsNebula.取最後資料("Section2.txtCompanyName", "."c))
            Assert.Equal("txtCompanyName", clsNebula.取最後資料("Section2.txtCompanyName", "."))
            Assert.Equal("Logo.rpt", clsNebula.取路徑文件名("C:\Reports\Logo.rpt"))
            ' Without a separator the last word is taken; a trailing separator leaves "".
            Assert.Equal("three", clsNebula.取最後資料(" one two three "))
            Assert.Equal("", clsNebula.取最後資料("a.b.", "."c))
        End Sub

        <Fact>
        Public Sub RestFrom_CutsAtTheFirstSeparatorOrAtAnIndex()
            Assert.Equal("b.c", clsNebula.取往後資料("a.b.c", "."))
            Assert.Equal("b.c", clsNebula.取往後資料("a.b.c", "."c))
            Assert.Equal("", clsNebula.取往後資料("abc", "."))
            ' clsMDIClass compares a caption's control name with the form name less "frm".
            Assert.Equal("Customer", clsNebula.取往後資料("frmCustomer", 3))
        End Sub

        <Fact>
        Public Sub NetDomain_KeepsTheRegisteredName()
            Assert.Equal("example.com", clsNebula.取淨網域("http://www.example.com/shop/index.htm"))
            Assert.Equal("example.com", clsNebula.取淨網域("http://shop.example.com/"))
            Assert.Equal("abc.co.uk", clsNebula.取淨網域("abc.co.uk/x"))
            Assert.Equal("index.htm", clsNebula.取文件名_從網址("http://example.com/shop/index.htm"))
        End Sub

        <Fact>
        Public Sub TrimHelpers_CutAtTheGivenCharacter()
            Assert.Equal("example.com/shop", clsNebula.取淨網址副網址("http://www.example.com/shop/"))
            Assert.Equal("a,b", clsNebula.除最後資料("a,b, ", ","c))
            Assert.Equal("a,b, c", clsNebula.除最後資料("a,b, c", ","c))
            Assert.Equal("http://host/page", clsNebula.除往後資料("http://host/page?id=1", "?"c, False))
            Assert.Equal("http://host/page?", clsNebula.除往後資料("http://host/page?id=1", "?"c, True))
            Assert.Equal("10.0.0.1", clsNebula.除最後往後資料("10.0.0.1:8080", ":"c, False))
            Assert.Equal("no colon", clsNebula.除最後往後資料("no colon", ":"c, False))
        End Sub

        <Fact>
        Public Sub ControlNames_LoseTheirKindPrefixAndCopyNumber()
            ' Translations are stored under the control name without its kind prefix, so
            ' txtName and lblName share one caption; a copy number after "0" is dropped too.
            Assert.Equal("CompanyName", clsNebula.除物件名重複種類碼("lblCompanyName"))
            Assert.Equal("CompanyName", clsNebula.除物件名重複種類碼("txtCompanyName02"))
            Assert.Equal("fcbCityName", clsNebula.除物件名重複種類碼("fcbCityName"))
            Assert.Equal("Save File", clsNebula.除句間符號("&Save &File", "&"c))
        End Sub

        <Fact>
        Public Sub TimeDifference_IsTheWholeSpanInTheUnitPicked()
            Dim yStart As New Date(2026, 1, 1)
            Assert.Equal("120 mins", clsNebula.算時間差字串(yStart, yStart.AddHours(2)))
            Assert.Equal("72 hrs", clsNebula.算時間差字串(yStart, yStart.AddDays(3)))
            ' A unit given takes the whole span in it too: 26 h 30 min.
            Dim yEnd As Date = yStart.AddMinutes(1590)
            Assert.Equal(26L, clsNebula.算時間差(yStart, yEnd, NebulaClass.eTimeUnit.Hour))
            Assert.Equal(1590L, clsNebula.算時間差(yStart, yEnd, NebulaClass.eTimeUnit.Minute))
            Assert.Equal(95400L, clsNebula.算時間差(yStart, yEnd, NebulaClass.eTimeUnit.Second))
            Assert.Equal(95400000L, clsNebula.算時間差(yStart, yEnd, NebulaClass.eTimeUnit.MilliSecond))
            Assert.Equal("26 hrs", clsNebula.算時間差字串(yStart, yEnd, 0, NebulaClass.eTimeUnit.Hour))
            Assert.Equal("1,590 mins", clsNebula.算時間差字串(yStart, yEnd, 0, NebulaClass.eTimeUnit.Minute))
            Assert.Equal("95,400 sec", clsNebula.算時間差字串(yStart, yEnd, 0, NebulaClass.eTimeUnit.Second))
            Assert.Equal("95,400,000 ms", clsNebula.算時間差字串(yStart, yEnd, 0, NebulaClass.eTimeUnit.MilliSecond))
        End Sub

        <Fact>
        Public Sub ThisWeek_EndsOnItsSaturday()
            ' The lists take the period BETWEEN its from and till dates, both days included.
            Assert.Equal(Today.AddDays(6 - Today.DayOfWeek), clsNebula.取時期之結束日("This Week"))
        End Sub

        <Fact>
        Public Sub DataPeriod_GivesTheSameDatesInADayFirstCulture()
            ' The list and query forms fill their date boxes from the period chosen in Option.
            Dim ciUser As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
            Try
                Assert.Equal(New Date(Today.Year, 12, 31), clsNebula.取時期之結束日("This Year"))
                Dim yHalf As Date = If(Today.Month < 7, New Date(Today.Year - 1, 7, 1), New Date(Today.Year, 1, 1))
                Assert.Equal(yHalf, clsNebula.取時期之開始日("Last Half Year"))
                Assert.Equal(yHalf.AddMonths(6).AddDays(-1), clsNebula.取時期之結束日("Last Half Year"))
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = ciUser
            End Try
        End Sub

        <Fact>
        Public Sub AmountInWords_CarriesCentsThatRoundToADollar()
            ' The cheque and the option example spell the amount as rounded to its cent digits.
            Assert.Equal("Two Dollars Only", clsNebula.翻金額為拉丁文(1.999D, 2, 0, "", "Dollars", "and", "", "Cents", "Only", ""))
        End Sub

        <Fact>
        Public Sub AmountInWords_SpellsPartCentsInACommaDecimalCulture()
            Dim ciUser As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Try
                Assert.Equal("Twelve Dollars and Thirty Four Point Five Cents Only", clsNebula.翻金額為拉丁文(12.345D, 2, 2, "", "Dollars", "and", "", "Cents", "Only", ""))
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = ciUser
            End Try
        End Sub

        <Fact>
        Public Sub SentenceSplit_CutsAtTheLastSpaceThatFits()
            ' The cheque splits its amount in words over two lines; here 15 characters fit.
            clsNebula.字句分行("**One Hundred Only**", 150, 10)
            Assert.Equal("**One Hundred", clsNebula.psFit)
            Assert.Equal("Only**", clsNebula.psExcess)
            ' A first word longer than the line is cut where the line ends.
            clsNebula.字句分行("Seventeen Dollars", 50, 10)
            Assert.Equal("Seven", clsNebula.psFit)
            Assert.Equal("teen Dollars", clsNebula.psExcess)
        End Sub

        <Fact>
        Public Sub ReportDate_IsTheCrystalDateLiteral()
            Assert.Equal("(2014, 5, 24)", clsNebula.翻為報告日期(New Date(2014, 5, 24)))
        End Sub

        <Fact>
        Public Sub Address_FollowsTheChosenFormat()
            Assert.Equal("12 Jalan Ampang" & vbLf & "50450 Kuala Lumpur," & vbLf & "Selangor, Malaysia",
                         clsNebula.組地址("12 Jalan Ampang", "50450", "Kuala Lumpur", "Selangor", "Malaysia", 0, ","))
            Assert.Equal("1 Main St" & vbLf & "Springfield, IL 62701," & vbLf & "USA",
                         clsNebula.組地址("1 Main St", "62701", "Springfield", "IL", "USA", 1, ","))
            ' An unpicked combo box shows "<...>", which stays out of the address.
            Assert.Equal("1 Main St" & vbLf & "62701," & vbLf & "USA",
                         clsNebula.組地址("1 Main St", "62701", "<Select City>", "<Select State>", "USA", 0, ","))
        End Sub

        <Fact>
        Public Sub NullValues_BecomeZeroEmptyOrFalse()
            Assert.Equal(0, clsNebula.翻無為零(DBNull.Value))
            Assert.Equal(0, clsNebula.翻無為零("abc"))
            Assert.Equal(12, clsNebula.翻無為零("12"))
            Assert.Equal(0D, clsNebula.翻無為零數(Nothing))
            Assert.Equal(12.5D, clsNebula.翻無為零數("12.5"))
            Assert.Equal("", clsNebula.翻無為空(DBNull.Value))
            Assert.Equal("Q-001", clsNebula.翻無為空(" Q-001 "))
            Assert.False(clsNebula.翻無為否(DBNull.Value))
            Assert.True(clsNebula.翻無為否(True))
        End Sub

        <Fact>
        Public Sub NetNumber_KeepsOnlyDigits()
            ' The cheque forms print an account number without its dashes and labels.
            Assert.Equal("5140123456", clsNebula.取淨數字("A/C 514-012345-6"))
        End Sub

        <Fact>
        Public Sub Html_TurnsLineBreaksIntoBreakTags()
            Assert.Equal("one<br/>" & vbLf & "two<ul>" & vbLf & "<li>x</li>" & vbLf & "</ul>",
                         clsNebula.翻字串為HTML("one" & vbCrLf & "two<ul>" & vbCr & vbLf & "<li>x</li>" & vbCr & vbLf & "</ul>"))
        End Sub

        <Fact>
        Public Sub HtmlToText_TurnsNonBreakingSpacesIntoSpaces()
            Assert.Equal("Total: 10 Dollars", clsNebula.翻HTML為文字("<b>Total:</b>&nbsp;10&nbspDollars"))
        End Sub

        <Fact>
        Public Sub ReportObjectKind_IsTheShortClassName()
            Assert.Equal("TextObject", clsNebula.取報告物件種類(New CrystalDecisions.CrystalReports.Engine.TextObject("txtTitle", "Quotation")))
            Assert.Equal("BlobFieldObject", clsNebula.取報告物件種類(New CrystalDecisions.CrystalReports.Engine.BlobFieldObject("picLogo", "Organization.Logo")))
        End Sub

    End Class

End Namespace
