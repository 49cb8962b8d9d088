Imports System.Security.Cryptography
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml
Imports System.Management

Partial Public Class NebulaClass

#Region "Period"
    Function 取時期之結束日(ByVal sPeriodName As String) As Date
        Select Case sPeriodName
            Case "This Year"
                Return New Date(Now.Year, 12, 31)
            Case "This Half Year"
                ' Every branch returns midnight at the start of the end day. Ceiling of month/6.1
                ' times 6 picks the half's last month: month 1 gives 0.16, so 6; month 6 gives
                ' 0.98, so 6; month 7 gives 1.15, so 12. DaysInMonth then supplies that month's
                ' last day.
                Return New Date(Now.Year, (Math.Ceiling(Now.Month / 6.1) * 6), Date.DaysInMonth(Now.Year, (Math.Ceiling(Now.Month / 6.1) * 6)))
            Case "This Quarter"
                ' Same pattern with 3.1: month 3 gives 0.97, ceiling 1, so month 3; month 4 gives
                ' 1.29, so month 6; month 10 gives 3.23, so month 12.
                Return New Date(Now.Year, (Math.Ceiling(Now.Month / 3.1) * 3), Date.DaysInMonth(Now.Year, (Math.Ceiling(Now.Month / 3.1) * 3)))
            Case "This Month"
                Return New Date(Now.Year, Now.Month, Date.DaysInMonth(Now.Year, Now.Month))
            Case "This Week"
                ' Adds the days left until Saturday, e.g. 3 on a Wednesday. ToShortDateString
                ' yields text that the return converts back to Date, which drops the time part.
                Return DateAdd(DateInterval.Day, (6 - Now.DayOfWeek), Now).ToShortDateString
            Case "Today"
                Return Today
            Case "Last Year"
                Return New Date(Now.Year - 1, 12, 31)
            Case "Last Half Year"
                If Now.Month < 7 Then
                    Return New Date(Now.Year - 1, 12, 31)
                Else
                    Return New Date(Now.Year, 6, 30)
                End If
            Case "Last Quarter"
                If Now.Month < 4 Then
                    Return New Date(Now.Year - 1, 12, 31)
                Else
                    ' Subtracting 3 steps back one quarter before the ceiling: month 5 gives 2/3.1
                    ' = 0.65, ceiling 1, so March 31; month 12 gives 9/3.1 = 2.9, ceiling 3, so
                    ' September 30.
                    Return New Date(Now.Year, (Math.Ceiling((Now.Month - 3) / 3.1) * 3), Date.DaysInMonth(Now.Year, (Math.Ceiling((Now.Month - 3) / 3.1) * 3)))
                End If
            Case "Last Month"
                If Now.Month < 2 Then
                    Return New Date(Now.Year - 1, 12, 31)
                Else
                    Return New Date(Now.Year, Now.Month - 1, Date.DaysInMonth(Now.Year, (Now.Month - 1)))
                End If
            Case "Last Week"
                ' On a Wednesday this steps back 4 days to the Saturday before this week's Sunday.
                ' Together with the "Last Week" start in 取時期之開始日, the range runs from Sunday to
                ' Saturday of the previous week.
                Return DateAdd(DateInterval.Day, (0 - Now.DayOfWeek) - 1, Now).ToShortDateString
            Case "Yesterday"
                Return CDate(DateAdd(DateInterval.Day, -1, Now).ToShortDateString)
        End Select
        ' Names not matched above, including "<All>" and every "From ..." name, get this far end
        ' date.
        Return #12/31/2078#
    End Function
#End Region
#Region "Time"
    ''' <summary>
    ''' Reads the text as day, month, year. It splits on slash, dash or dot, needs exactly three
    ''' parts and swaps the first two, so "d.m.y" becomes "m/d/y" before CDate parses it with the
    ''' current culture.
    ''' </summary>
    Function 換日期(ByVal sDate As String) As Date
        Dim sArray() As String
        sArray = sDate.Split("/-.".ToCharArray())
        If UBound(sArray) = 2 Then
            Try
                Return CDate(String.Concat(sArray(1), "/", sArray(0), "/", sArray(2)))
            Catch oe As Exception
                ' A failed parse shows a message box and returns the same fallback date that
                ' 取時期之開始日 gives for "<All>".
                MsgBox("'" & sDate & "' is not a date")
                Return #1/1/1920#
            End Try
        Else
            ' Text with fewer or more than three parts returns the fallback date without a
            ' message.
            Return #1/1/1920#
        End If
    End Function
    ''' <summary>
    ''' Every part must be numeric, so text containing a month name is rejected without a message.
    ''' Each arrangement is rebuilt as month/day/year before CDate; for YMD the parts y, m, d become
    ''' "m/d/y".
    ''' </summary>
    Function 換日期(ByVal sDate As String, ByVal eFromFormat As eDateArrangement) As Date
        Dim sArray() As String
        sArray = sDate.Split("/-.".ToCharArray())
        If UBound(sArray) = 2 Then
            If IsNumeric(sArray(0)) And IsNumeric(sArray(1)) And IsNumeric(sArray(2)) Then
                Try
                    ' A value outside these three cases leaves the Select without a Return, so the
                    ' function yields Date's default value.
                    Select Case eFromFormat
                        Case eDateArrangement.YMD
                            Return CDate(String.Concat(sArray(1), "/", sArray(2), "/", sArray(0)))
                        Case eDateArrangement.DMY
                            Return CDate(String.Concat(sArray(1), "/", sArray(0), "/", sArray(2)))
                        Case eDateArrangement.MDY
                            Return CDate(String.Concat(sArray(0), "/", sArray(1), "/", sArray(2)))
                    End Select
                Catch oe As Exception
                    MsgBox("'" & sDate & "' is not a date")
                    Return #1/1/1920#
                End Try
            Else
                Return #1/1/1920#
            End If
        Else
            Return #1/1/1920#
        End If
    End Function
    ''' <summary>
    ''' The difference is end minus start, so an end before the start gives a negative count. Auto
    ''' and any value without its own case return raw ticks.
    ''' </summary>
    Function 算時間差(ByVal tickStart As Date, ByVal tickEnd As Date, Optional ByVal eUnit As eTimeUnit = eTimeUnit.Auto) As Long
        Select Case eUnit
            Case eTimeUnit.Tick
                Return (tickEnd - tickStart).Ticks
            Case eTimeUnit.MicroSecond
                ' Unlike the other units, this uses / and lets the return convert the Double to
                ' Long, which rounds half to even. 15 ticks gives 2 and 25 ticks also gives 2,
                ' while the \ cases below truncate.
                Return (tickEnd - tickStart).Ticks / 10
            Case eTimeUnit.MilliSecond
                Return (tickEnd - tickStart).Ticks \ TimeSpan.TicksPerMillisecond
            Case eTimeUnit.Second
                Return (tickEnd - tickStart).Ticks \ TimeSpan.TicksPerSecond
            Case eTimeUnit.Minute
                Return (tickEnd - tickStart).Ticks \ TimeSpan.TicksPerMinute
            Case eTimeUnit.Hour
                Return (tickEnd - tickStart).Ticks \ TimeSpan.TicksPerHour
            Case eTimeUnit.Day
                ' Days is the whole-day component, so a span of 47 hours gives 1.
                Return (tickEnd - tickStart).Days
            Case Else
                Return (tickEnd - tickStart).Ticks
        End Select
    End Function
    ''' <summary>
    ''' Each value is a whole number formatted with "n" and iDecimalPoint places, so any decimals
    ''' shown are zeros. Thousands separators follow the current culture.
    ''' </summary>
    Function 算時間差字串(ByVal tickStart As Date, ByVal tickEnd As Date, Optional ByVal iDecimalPoint As Integer = 0, Optional ByVal eUnit As eTimeUnit = eTimeUnit.Auto) As String
        Select Case eUnit
            Case eTimeUnit.None
                Return Format((tickEnd - tickStart).Ticks, "n" & iDecimalPoint.ToString)
            Case eTimeUnit.Tick
                Return Format((tickEnd - tickStart).Ticks, "n" & iDecimalPoint.ToString) & " ticks"
            Case eTimeUnit.MicroSecond
                Return Format(CLng((tickEnd - tickStart).Ticks / 10), "n" & iDecimalPoint.ToString) & " μs"
            Case eTimeUnit.MilliSecond
                Return Format((tickEnd - tickStart).Ticks \ TimeSpan.TicksPerMillisecond, "n" & iDecimalPoint.ToString) & " ms"
            Case eTimeUnit.Second
                Return Format((tickEnd - tickStart).Ticks \ TimeSpan.TicksPerSecond, "n" & iDecimalPoint.ToString) & " sec"
            Case eTimeUnit.Minute
                Return Format((tickEnd - tickStart).Ticks \ TimeSpan.TicksPerMinute, "n" & iDecimalPoint.ToString) & " mins"
            Case eTimeUnit.Hour
                Return Format((tickEnd - tickStart).Ticks \ TimeSpan.TicksPerHour, "n" & iDecimalPoint.ToString) & " hrs"
            Case eTimeUnit.Day
                Return Format((tickEnd - tickStart).Days, "n" & iDecimalPoint.ToString) & " days"
            Case Else
                ' Auto moves to the next unit once the count reaches 1000 of the current one. 10
                ' ticks is 1 μs, 10,000 is 1 ms and 10,000,000 is 1 s, and the later bounds are
                ' 1000 seconds, 1000 minutes and 1000 hours. A negative span is below 10, so it
                ' shows as ticks.
                Select Case (tickEnd - tickStart).Ticks
                    Case Is < 10
                        Return Format((tickEnd - tickStart).Ticks, "n" & iDecimalPoint.ToString) & " ticks"
                    Case Is < 10000 '(约等于1000+9000，9000接近10000）
                        Return Format(CLng((tickEnd - tickStart).Ticks / 10), "n" & iDecimalPoint.ToString) & " μs"
                    Case Is < 10000000 '(约等于5+9996+999+9，9接近10，9996接近10000，999接近1000）
                        ' Milliseconds is only the part below one second. That equals the total
                        ' here, because the span is under 10,000,000 ticks.
                        Return Format((tickEnd - tickStart).Milliseconds, "n" & iDecimalPoint.ToString) & " ms"
                    Case Is < 10000000000 '(约等于5+9996000+999000+9000，9000接近10000，则9996000与5相当于9996000000,可接近10000000000）
                        Return Format((tickEnd - tickStart).Ticks \ TimeSpan.TicksPerSecond, "n" & iDecimalPoint.ToString) & " sec"
                    Case Is < 600000000000 '(约等于5+9996000+999000+9000+59，59+1.，则59与10，不足10则60，10000的59倍的10则10的60倍=600000000000）
                        Return Format((tickEnd - tickStart).Ticks \ TimeSpan.TicksPerMinute, "n" & iDecimalPoint.ToString) & " mins"
                    Case Is < 36000000000000 '(600的60倍，则600事可接近36000，36000的10000倍）
                        Return Format((tickEnd - tickStart).Ticks \ TimeSpan.TicksPerHour, "n" & iDecimalPoint.ToString) & " hrs"
                    Case Else
                        Return Format((tickEnd - tickStart).Days, "n" & iDecimalPoint.ToString) & " days"
                End Select
        End Select
    End Function
#End Region
#Region "Hash Table"
    ''' <summary>
    ''' Hashtable.Add throws on an existing key, so the key is removed first and its value is
    ''' replaced. The passed table itself is changed and returned, and a Nothing table comes back as
    ''' Nothing.
    ''' </summary>
    Public Function 維散列表(ByVal htHashTable As Hashtable, ByVal sKey As String, ByVal sValue As String) As Hashtable
        If Not htHashTable Is Nothing Then
            If htHashTable.ContainsKey(sKey) Then
                htHashTable.Remove(sKey)
            End If
            htHashTable.Add(sKey, sValue)
        End If
        Return htHashTable
    End Function
    ''' <summary>
    ''' A missing key or a Nothing table leaves the input as it is.
    ''' </summary>
    Public Function 刪散列表行(ByVal htHashTable As Hashtable, ByVal sKey As String) As Hashtable
        If Not htHashTable Is Nothing Then
            If htHashTable.ContainsKey(sKey) Then
                htHashTable.Remove(sKey)
            End If
        End If
        Return htHashTable
    End Function
    ''' <summary>
    ''' A missing file gives the fallback table from 創虛擬散列表 instead of an error. On failure with
    ''' bPopMessage, the message box is followed by returning htHashTable, which stays empty when
    ''' Deserialize fails; without it the exception propagates.
    ''' </summary>
    Public Function 開二元檔至散列表(ByVal pathBinFilePath As String, ByVal bPopMessage As Boolean) As Hashtable
        Dim htHashTable As New Hashtable
        Try
            If System.IO.File.Exists(pathBinFilePath) Then
                fs = File.OpenRead(pathBinFilePath)
                htHashTable = fmtBinary.Deserialize(fs)
                fs.Close()
                Return htHashTable
            Else
                Return 創虛擬散列表()
            End If
        Catch ve As Exception
            If bPopMessage Then
                MsgBox(ve.Message, MsgBoxStyle.Critical, "Open Bin File")
            Else
                Throw ve
            End If
            Return htHashTable
        End Try
    End Function
    ''' <summary>
    ''' Each line of the form key|value adds one trimmed pair, so " Size | Large " maps "Size" to
    ''' "Large". Lines with no pipe or with more than one are skipped. A repeated key makes Add
    ''' throw, which sends control to the catch.
    ''' </summary>
    Public Function 開文件檔至散列表(ByVal pathTextFilePath As String, ByVal bPopMessage As Boolean) As Hashtable
        If System.IO.File.Exists(pathTextFilePath) Then
            ' pbSuccess stays False for the whole read and turns True only after every line is
            ' added, so a caught error leaves it False. The missing-file branch below never sets
            ' it.
            pbSuccess = False
            Dim sArray(), sLine As String
            Dim htHashTable As New Hashtable
            Try
                Using stmTextfile As StreamReader = System.IO.File.OpenText(pathTextFilePath)
                    Do
                        sLine = stmTextfile.ReadLine
                        If Not sLine Is Nothing Then
                            sArray = sLine.Split("|")
                            If UBound(sArray) = 1 Then
                                With htHashTable
                                    .Add(sArray(0).Trim, sArray(1).Trim)
                                End With
                            End If
                        End If
                    Loop Until sLine Is Nothing
                End Using
                pbSuccess = True
                Return htHashTable
            Catch ve As Exception
                If bPopMessage Then
                    MsgBox(ve.Message, MsgBoxStyle.Critical, "Open Text File")
                Else
                    Throw ve
                End If
                Return 創虛擬散列表()
            End Try
        Else
            If bPopMessage Then
                MsgBox("File not found", MsgBoxStyle.Critical, "Open Text File")
            Else
                Throw New FileNotFoundException("File not found")
            End If
            ' With bPopMessage, the caller still gets the fallback table after the message.
            Return 創虛擬散列表()
        End If
    End Function
    ''' <summary>
    ''' Builds the two-entry table handed back when a binary or text file can't be read.
    ''' </summary>
    Public Function 創虛擬散列表() As Hashtable
        Dim ht As New Hashtable
        With ht
            .Add("nblCopyright", "Sample Vendor Ltd. All rights reserved")
            .Add("nblWebSite", "www.samplevendor.example")
        End With
        Return ht
    End Function
#End Region
#Region "Read XML"
    Public Function 開XML檔至數據集(ByVal pathXMLFile As String, ByVal bPopMessage As Boolean) As DataSet
        Dim dsData As New DataSet
        If System.IO.File.Exists(pathXMLFile) Then
            Try
                ' With DtdProcessing.Prohibit, a document containing a DTD raises an exception,
                ' which takes the catch path. ReadXml infers the tables from the elements when no
                ' schema is given.
                Using xrXML As XmlReader = XmlReader.Create(pathXMLFile, New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Prohibit})
                    dsData.ReadXml(xrXML)
                End Using
                Return dsData
            Catch ve As Exception
                If bPopMessage Then
                    MsgBox(ve.Message, MsgBoxStyle.Critical, "Read XML File")
                Else
                    Throw ve
                End If
                Return dsData
            End Try
        Else
            If bPopMessage Then
                MsgBox(pathXMLFile & " is not found.")
            Else
                Throw New FileNotFoundException("XML not found.")
            End If
            Return dsData
        End If
    End Function
    ''' <summary>
    ''' No existence check is made because the path may be a URL that XmlReader fetches. psMessage
    ''' and pbSuccess are reset first, so each call reports only its own outcome.
    ''' </summary>
    Public Function 開互聯網XML檔至數據集(ByVal iurlXMLFile As String, ByVal bPopMessage As Boolean) As DataSet
        psMessage = ""
        pbSuccess = False
        Dim dsData As New DataSet
        Try
            Using xrXML As XmlReader = XmlReader.Create(iurlXMLFile, New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Prohibit})
                dsData.ReadXml(xrXML)
            End Using
            pbSuccess = True
            Return dsData
        Catch ve As Exception
            If bPopMessage Then
                ' Outside a WinForm app no box is shown. The error text is kept in psMessage
                ' instead, and the caller gets an empty DataSet.
                If _IsWinForm Then
                    MsgBox(ve.Message, MsgBoxStyle.Critical, "Read web XML File")
                Else
                    psMessage = ve.Message
                End If
            Else
                Throw ve
            End If
            Return dsData
        End Try
    End Function
#End Region
#Region "Coding"
    ''' <summary>
    ''' Keeps the date of yDate, adds the current time of day in seconds plus iAdjust, and formats
    ''' the result as twelve digits. At 14:05:09 with iAdjust 60, the time digits are 140609. A sum
    ''' past midnight moves the date digits to the next day, and fractions of a second don't show.
    ''' </summary>
    Public Function 編自動日期碼(ByVal yDate As Date, ByVal iAdjust As Double) As String
        Return yDate.Date.AddSeconds((Now.Hour * 3600) + (Now.Minute * 60) + Now.Second + iAdjust).ToString("yyMMddHHmmss")
    End Function
    Public Function 編基本碼(ByVal sToEncode As String) As String
        ' The table is filled on first use, so this call must come before the lookups below.
        sbrCreateBasicEncode()
        Dim ix As Integer, s As String = ""
        If sToEncode.Trim Is Nothing Then Return ""
        sToEncode = sToEncode.Trim
        For ix = 0 To (sToEncode.Length - 1)
            ' Each character's code becomes a string key, is looked up, and the stored code is
            ' turned back into a character.
            s = s & Chr(htBasicEncode(Asc(sToEncode.Substring(ix, 1)).ToString))
        Next ix
        Return s
    End Function
    ''' <summary>
    ''' Keys are character codes as strings and values are codes as integers. The Count check fills
    ''' the table only once, so repeated calls don't make Add throw on duplicate keys.
    ''' </summary>
    Public Sub sbrCreateBasicEncode()
        With htBasicEncode
            If .Count = 0 Then
                .Add("32", 88)
                .Add("33", 68)
                .Add("34", 61)
                .Add("35", 42)
                .Add("36", 74)
                .Add("37", 35)
                .Add("38", 55)
                .Add("39", 79)
                .Add("40", 84)
                .Add("41", 90)
                .Add("42", 34)
                .Add("43", 81)
                .Add("44", 91)
                .Add("45", 97)
                .Add("46", 123)
                .Add("47", 59)
                .Add("48", 93)
                .Add("49", 115)
                .Add("50", 98)
                .Add("51", 69)
                .Add("52", 99)
                .Add("53", 87)
                .Add("54", 110)
                .Add("55", 62)
                .Add("56", 66)
                .Add("57", 125)
                .Add("58", 103)
                .Add("59", 51)
                .Add("60", 36)
                .Add("61", 78)
                .Add("62", 41)
                .Add("63", 45)
                .Add("64", 54)
                .Add("65", 113)
                .Add("66", 126)
                .Add("67", 33)
                .Add("68", 63)
                .Add("69", 121)
                .Add("70", 94)
                .Add("71", 108)
                .Add("72", 105)
                .Add("73", 118)
                .Add("74", 102)
                .Add("75", 38)
                .Add("76", 49)
                .Add("77", 56)
                .Add("78", 124)
                .Add("79", 73)
                .Add("80", 85)
                .Add("81", 52)
                .Add("82", 47)
                .Add("83", 76)
                .Add("84", 58)
                .Add("85", 119)
                .Add("86", 92)
                .Add("87", 120)
                .Add("88", 37)
                .Add("89", 60)
                .Add("90", 44)
                .Add("91", 104)
                .Add("92", 100)
                .Add("93", 114)
                .Add("94", 117)
                .Add("95", 72)
                .Add("96", 83)
                .Add("97", 109)
                .Add("98", 112)
                .Add("99", 116)
                .Add("100", 107)
                .Add("101", 89)
                .Add("102", 65)
                .Add("103", 106)
                .Add("104", 101)
                .Add("105", 111)
                .Add("106", 43)
                .Add("107", 127)
                .Add("108", 67)
                .Add("109", 122)
                .Add("110", 71)
                .Add("111", 95)
                .Add("112", 57)
                .Add("113", 46)
                .Add("114", 50)
                .Add("115", 75)
                .Add("116", 96)
                .Add("117", 64)
                .Add("118", 86)
                .Add("119", 40)
                .Add("120", 77)
                .Add("121", 53)
                .Add("122", 82)
                .Add("123", 70)
                .Add("124", 48)
                .Add("125", 39)
                .Add("126", 80)
            End If
        End With
    End Sub
    Public Function 解基本碼(ByVal sToDecode As String) As String
        sbrCreateBasicDecode()
        Dim ix As Integer, s As String = ""
        If sToDecode.Trim Is Nothing Then Return ""
        sToDecode = sToDecode.Trim
        For ix = 0 To (sToDecode.Length - 1)
            ' Decode values are the original keys as strings, which Chr converts back to numbers
            ' implicitly.
            s = s & Chr(htBasicDecode(Asc(sToDecode.Substring(ix, 1)).ToString))
        Next ix
        Return s
    End Function
    Public Sub sbrCreateBasicDecode()
        ' The encode table is built first because the decode table is built as its inverse.
        sbrCreateBasicEncode()
        Dim sKey As String
        With htBasicDecode
            If .Count = 0 Then
                For Each sKey In htBasicEncode.Keys
                    ' Each encoded code becomes a key that maps back to the original. Add would
                    ' throw if two characters shared the same encoded value.
                    .Add(CStr(htBasicEncode(sKey)), sKey)
                Next sKey
            End If
        End With
    End Sub
#End Region
    Function 變長度為點(ByVal dLength As Decimal, ByVal sUnit As String) As Integer
        ' Only the exact text "Inch" selects the first branch; any other unit text, including
        ' "inch", takes the else branch.
        Select Case sUnit
            Case "Inch"
                ' The cap keeps the product inside Short: 21.65 × 1463.04 = 31,674.8, which is
                ' under 32,767. Negative lengths aren't capped, and one below about -22.4
                ' overflows CShort.
                If dLength > 21.65 Then dLength = 21.65D
                Return CShort(dLength * 1463.04)
            Case Else
                ' Here 550 × 57.6 = 31,680, which is also within Short. A length of 1 gives 57.6,
                ' which rounds to 58.
                If dLength > 550 Then dLength = 550
                Return CShort(dLength * 57.6)
        End Select
    End Function
    Function 變長度為像素(ByVal dLength As Decimal, ByVal sUnit As String) As Integer
        Select Case sUnit
            Case "Inch"
                If dLength > 21.65 Then dLength = 21.65D
                ' Same caps, but the product is divided by 15 before rounding. 21.65 inches gives
                ' 2,111.65, so 2,112; a length of 10 in the other unit gives 38.4, so 38.
                Return CShort(dLength * 1463.04 / 15)
            Case Else
                If dLength > 550 Then dLength = 550
                Return CShort(dLength * 57.6 / 15)
        End Select
    End Function
End Class
